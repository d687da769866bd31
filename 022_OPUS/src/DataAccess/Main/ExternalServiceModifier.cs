/*
 * Seeds and maintains rows in the ExternalService and RegExternalService tables, and also writes
 * prescription rows. An ExternalService row describes one integration; a RegExternalService row
 * registers it either globally, for one business or for one employee. Every method loads SQL text
 * and SqlParameter arrays into fields inherited from OPUSModifier (InsertString, UpdateString,
 * DeleteString, insertParams, updateParams, SourceTable, CmdType) and then calls SaveData, so
 * those fields are state shared by all calls on one instance. The per-business AddExternalServices
 * methods insert the service row, ask the helper methods at the bottom which active businesses
 * still lack a registration, insert one row for each, and then set ValidFor. Apart from the two
 * prescription inserts, every insert sits behind an IF COUNT(*) < 1 guard, so running a seeding
 * method again leaves existing rows as they are.
 */
using OPUS.BusinessLogic.ServiceAlfaErecept;
using OPUS.DataAccess.General;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Statement fields and SaveData come from OPUSModifier. A method that leaves some of those
    /// fields unset runs with whatever an earlier call on the same instance put there.
    /// </summary>
    public class ExternalServiceModifier : OPUSModifier
    {
        public ExternalServiceModifier() { }

        /// <summary>
        /// Writes edited rows of updatedDataSet back through one batch of two UPDATE statements:
        /// name and description go to ExternalService, and the connection settings go to
        /// RegExternalService. Each parameter is tied by its fourth constructor argument to a
        /// column of the data set, which is how ADO.NET fills it from each changed row. A row
        /// therefore needs both ExternalServiceGUID and RegExternalServiceGUID values to reach both
        /// tables. The same data set instance is returned.
        /// </summary>
        public virtual DataSet UpdateExternalServicesToSource(DataSet updatedDataSet)
        {
            // Insert
            this.insertParams = new SqlParameter[]
            {
            };

            // Insert and delete text are cleared, so only the UPDATE batch below carries SQL for
            // this call.
            this.InsertString = @"";

            // Update
            this.updateParams = new SqlParameter[]
            {
                new SqlParameter("@ServiceName", SqlDbType.VarChar, 50, "ServiceName"),
                new SqlParameter("@Description", SqlDbType.VarChar, 4000, "Description"),
                new SqlParameter("@ExternalServiceGUID", SqlDbType.UniqueIdentifier, 0, "ExternalServiceGUID"),
                new SqlParameter("@URL", SqlDbType.VarChar, 500, "URL"),
                new SqlParameter("@URL2", SqlDbType.VarChar, 500, "URL2"),
                new SqlParameter("@UserName", SqlDbType.VarChar, 50, "UserName"),
                new SqlParameter("@Password", SqlDbType.VarChar, 100, "Password"),
                new SqlParameter("@Certificate_GUID", SqlDbType.UniqueIdentifier, 0, "Certificate_GUID"),
                new SqlParameter("@Active", SqlDbType.Bit, 0, "Active"),
                new SqlParameter("@ButtonCaptions", SqlDbType.NVarChar, 500, "ButtonCaptions"),
                new SqlParameter("@TestMode", SqlDbType.Bit, 0, "TestMode"),
                new SqlParameter("@ExternalSourceId", SqlDbType.Int, 0, "ExternalSourceId"),
                new SqlParameter("@ProxyAddress", SqlDbType.VarChar, 500, "ProxyAddress"),
                new SqlParameter("@ExternalOrderId", SqlDbType.VarChar, 500, "ExternalOrderId"),
                new SqlParameter("@RegExternalServiceGUID", SqlDbType.UniqueIdentifier, 0, "RegExternalServiceGUID"),

                new SqlParameter("@BellarenExternalID", SqlDbType.VarChar, 20, "BellarenExternalID"),
                new SqlParameter("@BellarenDivision", SqlDbType.VarChar, 20, "BellarenDivision"),
                new SqlParameter("@BellarenVoucherType", SqlDbType.VarChar, 20, "BellarenVoucherType"),
                new SqlParameter("@BellarenUserName", SqlDbType.VarChar, 20, "BellarenUserName"),
                new SqlParameter("@MerchantID", SqlDbType.UniqueIdentifier, 0, "MerchantID")
            };

            // The first statement ends in a semicolon and the next two strings are appended to it.
            // The trailing comma and space of the second piece are what join it to the third, so
            // those three strings must stay in this order.
            this.UpdateString = @"UPDATE ExternalService SET ServiceName = @ServiceName, Description = @Description WHERE ExternalServiceGUID = @ExternalServiceGUID;";
            this.UpdateString += @"UPDATE RegExternalService SET  URL = @URL, URL2 = @URL2, UserName = @UserName, Password = @Password, Certificate_GUID = @Certificate_GUID, Active = @Active, ButtonCaptions = @ButtonCaptions, TestMode = @TestMode, ExternalSourceId = @ExternalSourceId, ProxyAddress = @ProxyAddress, ExternalOrderId = @ExternalOrderId, ";
            this.UpdateString += @"BellarenExternalID = @BellarenExternalID, BellarenDivision = @BellarenDivision, BellarenVoucherType = @BellarenVoucherType, BellarenUserName = @BellarenUserName, MerchantID = @MerchantID WHERE RegExternalServiceGUID = @RegExternalServiceGUID";

            // Delete
            this.DeleteString = @"";

            // SourceTable names only ExternalService, even though the batch also updates
            // RegExternalService.
            this.SourceTable = "ExternalService";
            // CommandType.Text means the strings are run as SQL text, not as stored procedure
            // names.
            this.CmdType = CommandType.Text;

            this.SaveData(updatedDataSet);

            return updatedDataSet;
        }

        /// <summary>
        /// Makes sure the service row exists, gives every active business that has no registration
        /// yet its own active row pointing at the default URL, and then sets ValidFor to 1. The
        /// order matters: the row is inserted with ValidFor 0 and only the final update raises it.
        /// That update also changes a row that existed before this call.
        /// </summary>
        public virtual void AddExternalServicesCredicare(List<int> activeBusinesses)
        {
            // The eighth positional argument fills defaultUrlPRIVILIX, so this service gets a
            // DefaultURLNHN value. Every other caller in this class leaves that column NULL.
            InsertExternalService("712F6397-C247-48EA-9AC3-74E2DD4888E8", "Convene", 7, 0, 1031, "https://s1.credicare.no/CCInvoiceSecureSer/US.USDF.WebAPIService.USDFService.svc", "Credicare Web Service", "https://privilix.credicare.no/USDFWebServiceV2/US.USDF.WebAPIService.USDFService.svc");
            // Example: active businesses [10, 11, 12] with 11 already registered give [10, 12], so
            // two rows are inserted below.
            List<int> businessesWithoutRegistratedExternalService = GetBusinessesWithoutRegistratedExternalService("712F6397-C247-48EA-9AC3-74E2DD4888E8", activeBusinesses);
            foreach (int business in businessesWithoutRegistratedExternalService)
            {
                // The insert is also guarded on the GUID plus Business_ID, so a business
                // registered between the lookup and this call is skipped rather than added twice.
                InsertRegExternalService("712F6397-C247-48EA-9AC3-74E2DD4888E8", business, "https://s1.credicare.no/CCInvoiceSecureSer/US.USDF.WebAPIService.USDFService.svc", 1);
            }
            // The WHERE clause also requires ServiceID 7. The update applies only if the stored
            // row carries the same ServiceID as the one passed to the insert above.
            UpdateExternalServiceValidFor("712F6397-C247-48EA-9AC3-74E2DD4888E8", 1, 7); // Update V 1 == User based
        }

        /// <summary>
        /// Same seed, register and update order as the method above, with ServiceID 15 and
        /// DisplayFields 1031. No DefaultURLNHN is passed, so that column is stored as NULL.
        /// </summary>
        public virtual void AddExternalServicesSveaFinance(List<int> activeBusinesses)
        {
            InsertExternalService("0FAECCDB-C492-4D84-8F5A-9B0A48FAE8DA", "Svea Finans", 15, 0, 1031, "https://services.sveafinans.no/GoPay/AddData.svc?wsdl", "Svea Finans Web Service");
            List<int> businessesWithoutRegistratedExternalService = GetBusinessesWithoutRegistratedExternalService("0FAECCDB-C492-4D84-8F5A-9B0A48FAE8DA", activeBusinesses);
            foreach (int business in businessesWithoutRegistratedExternalService)
            {
                InsertRegExternalService("0FAECCDB-C492-4D84-8F5A-9B0A48FAE8DA", business, "https://services.sveafinans.no/GoPay/AddData.svc?wsdl", 1);
            }
            UpdateExternalServiceValidFor("0FAECCDB-C492-4D84-8F5A-9B0A48FAE8DA", 1, 15); // Update 1 == User based
        }

        /// <summary>
        /// Same seed, register and update order. This service uses DisplayFields 7 and ServiceID
        /// 16, and the final update must use the same 16.
        /// </summary>
        public virtual void AddExternalServicesOptin(List<int> activeBusinesses)
        {
            InsertExternalService("68D66499-72E6-4B23-9FE6-15D9ECCC61F8", "Mobil bet", 16, 0, 7, "https://www.tannlege.frontpayment.no/api/", "Web service for nedlastning av OCR");
            List<int> businessesWithoutRegistratedExternalService = GetBusinessesWithoutRegistratedExternalService("68D66499-72E6-4B23-9FE6-15D9ECCC61F8", activeBusinesses);
            foreach (int business in businessesWithoutRegistratedExternalService)
            {
                InsertRegExternalService("68D66499-72E6-4B23-9FE6-15D9ECCC61F8", business, "https://www.tannlege.frontpayment.no/api/", 1);
            }
            UpdateExternalServiceValidFor("68D66499-72E6-4B23-9FE6-15D9ECCC61F8", 1, 16); // Update 1 == User based
        }

        /// <summary>
        /// Same seed, register and update order, with ServiceID 17 and DisplayFields 1031.
        /// </summary>
        public virtual void AddExternalServicesPayzmart(List<int> activeBusinesses)
        {
            InsertExternalService("849E02EC-6565-400F-B929-74C5092BADBF", "Payzmart", 17, 0, 1031, "https://api.payzmart.se/server", "Payzmart Web Service"); 
            List<int> businessesWithoutRegistratedExternalService = GetBusinessesWithoutRegistratedExternalService("849E02EC-6565-400F-B929-74C5092BADBF", activeBusinesses);
            foreach (int business in businessesWithoutRegistratedExternalService)
            {
                InsertRegExternalService("849E02EC-6565-400F-B929-74C5092BADBF", business, "https://api.payzmart.se/server", 1);
            }
            UpdateExternalServiceValidFor("849E02EC-6565-400F-B929-74C5092BADBF", 1, 17); // Update 1 == User based
        }

        /// <summary>
        /// Differs from the other per-business seeders. The service row goes through the overload
        /// without URL columns and is inserted with ValidFor 1 directly, so no ValidFor update
        /// follows. Registrations use the bool overload, so each business gets Active = true,
        /// TestMode = false and no URL.
        /// </summary>
        public virtual void AddExternalServicesRivr(List<int> activeBusinesses)
        {
            // Six arguments ending in a string bind to the first InsertExternalService overload;
            // the URL-aware overload needs at least seven.
            InsertExternalService("E1F2897D-78A7-4B93-852D-34E79EBCF344", "Rivr", 27, 1, 33284, "Rivr Web Service");
            List<int> businessesWithoutRegistratedExternalService = GetBusinessesWithoutRegistratedExternalService("E1F2897D-78A7-4B93-852D-34E79EBCF344", activeBusinesses);
            foreach (int business in businessesWithoutRegistratedExternalService)
            {
                InsertRegExternalService("E1F2897D-78A7-4B93-852D-34E79EBCF344", business, true, false);
            }
        }
     
        /// <summary>
        /// First narrows the active businesses to those holding the licence, and returns early when
        /// none do. On a database where no active business has the licence, the service row is
        /// therefore not created at all.
        /// </summary>
        public void AddExternalServicesBellaren(List<int> activeBusinesses)
        {
            // GetActiveBusinessesWithLicence keeps the order of activeBusinesses. For example,
            // active [4, 5, 6] and licensed [6, 4] give [4, 6].
            List<int> bellarenBusinesses = GetActiveBusinessesWithLicence(global::OPUS.Main.Entity.BellarenEconomy.GetHashCode(), activeBusinesses);

            if (bellarenBusinesses.Count < 1)
            {
                return;
            }

            InsertExternalService("A23745A9-B614-41D0-BE98-EFA4F9B85BCB", "Bellaren Economy Webservice", 19, 0, 8199, "https://customer.bellaren.cloud/api/bilag", "Bellaren Economy Webservice");
            // Only licensed businesses are checked for registration, so unlicensed active
            // businesses get no row even though the service now exists.
            var businessesWithoutRegistratedExternalService = GetBusinessesWithoutRegistratedExternalService("A23745A9-B614-41D0-BE98-EFA4F9B85BCB", bellarenBusinesses);
            foreach (int business in businessesWithoutRegistratedExternalService)
            {
                InsertRegExternalService("A23745A9-B614-41D0-BE98-EFA4F9B85BCB", business, "https://customer.bellaren.cloud/api/bilag", 1);
            }
            // ServiceID 19 must match the value inserted above, or the WHERE clause matches
            // nothing.
            UpdateExternalServiceValidFor("A23745A9-B614-41D0-BE98-EFA4F9B85BCB", 1, 19); // Update 1 == User based

        }

        /// <summary>
        /// Same seed, register and update order, with ServiceID 18 and DisplayFields 1031.
        /// </summary>
        public virtual void AddExternalServicesPayEx(List<int> activeBusinesses)
        {
            InsertExternalService("533E846A-178E-47BB-93A7-49FD2AFB09D2", "Payex", 18, 0, 1031, "https://stage-evc.payex.com/MediPay/AddData", "PayEx Web Service");
            List<int> businessesWithoutRegistratedExternalService = GetBusinessesWithoutRegistratedExternalService("533E846A-178E-47BB-93A7-49FD2AFB09D2", activeBusinesses);
            foreach (int business in businessesWithoutRegistratedExternalService)
            {
                InsertRegExternalService("533E846A-178E-47BB-93A7-49FD2AFB09D2", business, "https://stage-evc.payex.com/MediPay/AddData", 1);
            }
            UpdateExternalServiceValidFor("533E846A-178E-47BB-93A7-49FD2AFB09D2", 1, 18); // Update 1 == User based
        }


        /// <summary>
        /// Inserts one ExternalService row from typed parameters unless a row with the same GUID
        /// already exists. DefaultURL, DefaultURL2 and DefaultURLNHN are not in the column list, so
        /// they are left to the table's defaults. externalServiceGUID must be a valid GUID string,
        /// because Guid.Parse throws before any SQL runs. Returns whatever SaveData returns.
        /// </summary>
        public int InsertExternalService(string externalServiceGUID, string serviceName, int serviceID, int validFor, int displayFields, string description)
        {
            this.insertParams = new SqlParameter[]
                {
                    new SqlParameter("@ExternalServiceGUID", System.Guid.Parse(externalServiceGUID)),
                    new SqlParameter("@ServiceName", serviceName),
                    new SqlParameter("@ServiceID", serviceID),
                    new SqlParameter("@ValidFor", validFor),
                    new SqlParameter("@DisplayFields", displayFields),
                    new SqlParameter("@Description", description)
                };

            string insertString = @"
IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = @ExternalServiceGUID) < 1) 
BEGIN 
INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, Description)
VALUES (@ExternalServiceGUID, @ServiceName, @ServiceID, @ValidFor, @DisplayFields, @Description)
END";

            // Update and delete text are cleared so that no statement left by an earlier call on
            // this instance stays set beside this insert.
            this.UpdateString = "";
            this.InsertString = insertString;
            this.DeleteString = "";

            this.SourceTable = "ExternalService";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Both default URL arguments are optional. An empty defaultUrlPRIVILIX is stored as NULL, but
        /// an empty defaultURL2 is stored as an empty string.
        /// </summary>
        public int InsertExternalService(string externalServiceGUID, string serviceName, int serviceID, int validFor, int displayFields, string defaultURL, string description, string defaultUrlPRIVILIX = "", string defaultURL2 = "")
        {
            // Same guarded insert as the six-argument overload, but with the three URL columns. An
            // empty defaultURL is stored as an empty string.
            StringBuilder insertString = new StringBuilder();

            insertParams = new SqlParameter[]
                {
                    new SqlParameter("@ExternalServiceGUID", System.Guid.Parse(externalServiceGUID)),
                    new SqlParameter("@ServiceName", serviceName),
                    new SqlParameter("@ServiceID", serviceID),
                    new SqlParameter("@ValidFor", validFor),
                    new SqlParameter("@DisplayFields", displayFields),
                    new SqlParameter("@DefaultURL", defaultURL),
                    new SqlParameter("@DefaultURL2", defaultURL2),
                    new SqlParameter("@Description", description),
                    new SqlParameter("@DefaultURLNHN", defaultUrlPRIVILIX)
                };

            // Index 8 is the @DefaultURLNHN parameter, so this line must change if the array above
            // is reordered. Only the exact empty string is turned into DBNull here.
            if (defaultUrlPRIVILIX == "")
            {
                insertParams[8].Value = System.DBNull.Value;
            }


            // The existence check and the insert run in one batch. A GUID that already exists
            // makes the whole call a no-op, even when its other columns differ from the arguments.
            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = @ExternalServiceGUID) < 1) "); 
            insertString.AppendLine(@"BEGIN ");
            insertString.AppendLine(@"INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, DefaultURL2, Description, DefaultURLNHN)");
            insertString.AppendLine(@"VALUES (@ExternalServiceGUID, @ServiceName, @ServiceID, @ValidFor, @DisplayFields, @DefaultURL, @DefaultURL2, @Description, @DefaultURLNHN)");
            insertString.AppendLine(@"END ");

            this.UpdateString = "";
            this.InsertString = insertString.ToString();
            this.DeleteString = "";

            this.SourceTable = "ExternalService";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Registers a service for one business: inserts an active row with a URL unless the same
        /// GUID and Business_ID pair already exists. active is an int, and the callers here pass 1.
        /// </summary>
        public int InsertRegExternalService(string externalServiceGUID, int businessActorID, string defaultURL, int active)
        {
            StringBuilder insertString = new StringBuilder();

            this.insertParams = new SqlParameter[4];
            this.insertParams[0] = new SqlParameter("@ExternalService_GUID", System.Guid.Parse(externalServiceGUID));
            this.insertParams[1] = new SqlParameter("@Business_ID", businessActorID);
            this.insertParams[2] = new SqlParameter("@URL", defaultURL);
            this.insertParams[3] = new SqlParameter("@Active", active);

            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = @ExternalService_GUID AND Business_ID = @Business_ID) < 1) ");
            insertString.AppendLine(@"BEGIN ");
            insertString.AppendLine(@"INSERT INTO RegExternalService (ExternalService_GUID, Business_ID, URL, Active) VALUES (@ExternalService_GUID, @Business_ID, @URL, @Active)");
            insertString.AppendLine(@"END ");

            this.UpdateString = @"";
            this.InsertString = insertString.ToString();
            this.DeleteString = @"";

            this.SourceTable = "RegExternalService";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Bool overload for per-business rows. It writes Active and TestMode without any URL,
        /// under the same GUID plus Business_ID guard.
        /// </summary>
        public int InsertRegExternalService(string externalServiceGUID, int businessActorID, bool active, bool testMode)
        {
            this.insertParams = new SqlParameter[]
                {
                    new SqlParameter("@ExternalService_GUID", System.Guid.Parse(externalServiceGUID)),
                    new SqlParameter("@Business_ID", businessActorID),
                    new SqlParameter("@Active", active),
                    new SqlParameter("@TestMode", testMode)
                    
                };

            string insertString = @"
IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = @ExternalService_GUID AND Business_ID = @Business_ID) < 1)
BEGIN
    INSERT INTO RegExternalService (ExternalService_GUID, Business_ID, Active, TestMode) VALUES (@ExternalService_GUID, @Business_ID, @Active, @TestMode)
END";

            this.UpdateString = "";
            this.InsertString = insertString;
            this.DeleteString = "";

            this.SourceTable = "RegExternalService";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Global registration: the row has no Business_ID and the guard checks only the service
        /// GUID. Once any registration exists for the service, including a per-business one,
        /// nothing is inserted. An empty defaultURL2 is stored as an empty string, not NULL.
        /// </summary>
        public int InsertRegExternalService(string externalServiceGUID, string defaultURL, int active, string defaultURL2 = "")
        {
            StringBuilder insertString = new StringBuilder();

            this.insertParams = new SqlParameter[]
                {
                    new SqlParameter("@ExternalService_GUID", System.Guid.Parse(externalServiceGUID)),
                    new SqlParameter("@URL", defaultURL),
                    new SqlParameter("@URL2", defaultURL2),
                    new SqlParameter("@Active", active)
                };

            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = @ExternalService_GUID) < 1) ");
            insertString.AppendLine(@"BEGIN ");
            insertString.AppendLine(@"INSERT INTO RegExternalService (ExternalService_GUID, URL, URL2, Active) VALUES (@ExternalService_GUID, @URL, @URL2, @Active)");
            insertString.AppendLine(@"END ");

            this.UpdateString = @"";
            this.InsertString = insertString.ToString();
            this.DeleteString = @"";

            this.SourceTable = "RegExternalService";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Sets ValidFor on the service row matched by both GUID and ServiceID; if the stored
        /// ServiceID for that GUID differs, no row changes. Afterwards it clears all three
        /// parameter arrays, so the next method on this instance starts without these update
        /// parameters. The returned value is the SaveData result captured before the clearing.
        /// </summary>
        private int UpdateExternalServiceValidFor(string externalServiceGUID, int validFor, int serviceID)
        {
            this.updateParams = new SqlParameter[]
                {
                    new SqlParameter("@ExternalServiceGUID", System.Guid.Parse(externalServiceGUID)),
                    new SqlParameter("@ValidFor", validFor),
                    new SqlParameter("@ServiceID", serviceID)
                };

            string updateString = "UPDATE ExternalService SET ValidFor = @ValidFor WHERE ExternalServiceGUID = @ExternalServiceGUID AND ServiceID = @ServiceID";

            this.UpdateString = updateString;
            this.InsertString = "";
            this.DeleteString = "";

            this.SourceTable = "ExternalService";
            this.CmdType = CommandType.Text;

            int returnValue = this.SaveData();

            this.updateParams = null;
            this.insertParams = null;
            this.deleteParams = null;

            return returnValue;
        }

        /// <summary>
        /// Creates one global registration instead of one per business. The three-argument call
        /// with a string second argument binds to the overload without Business_ID.
        /// </summary>
        public virtual void AddExternalServicesPersonService()
        {
            InsertExternalService("69F7F3ED-BCBF-4B0B-8AD6-CBA082596082", "Persontjenesten", 23, 0, 1, "https://api.persontjenesten.privilix.no", "Persontjenesten");
            InsertRegExternalService("69F7F3ED-BCBF-4B0B-8AD6-CBA082596082", "https://api.persontjenesten.privilix.no", 1);
        }

        public virtual void AddExternalServicesNationalRegistryIceland(List<int> activeBusinesses)
        {
            // Same seed, register and update order, with ServiceID 26 and DisplayFields 5.
            InsertExternalService("3A37F60C-90E0-44A9-BE02-1B085FB69C3C", "National population register Iceland", 26, 0, 5, "https://xml.ferli.is/tjodarsyn/service.asmx", "National population register Iceland");
            List<int> businessesWithoutRegistratedExternalService = GetBusinessesWithoutRegistratedExternalService("3A37F60C-90E0-44A9-BE02-1B085FB69C3C", activeBusinesses);
            foreach (int business in businessesWithoutRegistratedExternalService)
            {
                InsertRegExternalService("3A37F60C-90E0-44A9-BE02-1B085FB69C3C", business, "https://xml.ferli.is/tjodarsyn/service.asmx", 1);
            }   
            UpdateExternalServiceValidFor("3A37F60C-90E0-44A9-BE02-1B085FB69C3C", 1, 26); // Update 1 == User based
        }

        /// <summary>
        /// The empty default URL is stored as an empty string in both rows, because neither
        /// overload turns an empty defaultURL into NULL.
        /// </summary>
        public virtual void AddExternalServicesSectra()
        {
            InsertExternalService("783C2CCC-FD99-40F1-A4BC-9142ED461AD3", "Sectra Pacs", 25, 0, 1025, "", "Sectra Pacs");
            InsertRegExternalService("783C2CCC-FD99-40F1-A4BC-9142ED461AD3", "", 1);
        }

        /// <summary>
        /// Registers a service for one employee rather than a business. The service row has
        /// ValidFor 2, and both the registration guard and the insert key on Employee_ID, with
        /// empty UserName and Password. The employee id is written into the SQL text from an int.
        /// </summary>
        public virtual void AddExternalServicesEmployeeSettings(int employeeActorId)
        {
            StringBuilder insertString = new StringBuilder();
            insertString.AppendLine(@"IF ((SELECT Count(*) FROM ExternalService WHERE ExternalServiceGUID = 'CE5C8885-47F4-4B76-980A-DA48556D5B4F') < 1) ");
            insertString.AppendLine(@"BEGIN ");
            insertString.AppendLine(@"INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, Description) ");
            insertString.AppendLine(@"VALUES ('CE5C8885-47F4-4B76-980A-DA48556D5B4F', 'E-resept Forskrivningsmodul behandler', 9, 2, 1030, '', 'E-resept FM login for employee') ");
            insertString.AppendLine(@"END ");

            this.UpdateString = @"";
            this.InsertString = insertString.ToString();
            this.DeleteString = @"";
            this.SourceTable = "ExternalService";
            this.CmdType = CommandType.Text;
            // A fresh builder follows so the registration batch does not repeat the service
            // insert.
            this.SaveData();
            insertString = new StringBuilder();

            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = 'CE5C8885-47F4-4B76-980A-DA48556D5B4F' AND Employee_ID = " + employeeActorId + ") < 1) ");
            insertString.AppendLine(@"BEGIN ");
            insertString.AppendLine(@"INSERT INTO RegExternalService (ExternalService_GUID, Employee_ID, UserName, Password, Active) VALUES ('CE5C8885-47F4-4B76-980A-DA48556D5B4F', " + employeeActorId + ", '', '', 1)");
            insertString.AppendLine(@"END ");

            this.InsertString = insertString.ToString();
            // Only InsertString and SourceTable change here; UpdateString, DeleteString and
            // CmdType keep the values set above.
            this.SourceTable = "RegExternalService";
            this.SaveData();
        }

        public virtual void AddExternalServicesIntelliCount(List<int> activeBusinesses)
        {
            // Same seed, register and update order, with ServiceID 3 and DisplayFields 1031.
            InsertExternalService("FE890F3B-6DF4-4CB7-8A69-144A23ADBF6C", "IntelliCount", 3, 0, 1031, "https://app.intellicount.no/IntelliCountWS/IntelliCountWS.asmx", "IntelliCount Web Service");
            List<int> businessesWithoutRegistratedExternalService = GetBusinessesWithoutRegistratedExternalService("FE890F3B-6DF4-4CB7-8A69-144A23ADBF6C", activeBusinesses);
            foreach (int business in businessesWithoutRegistratedExternalService)
            {
                InsertRegExternalService("FE890F3B-6DF4-4CB7-8A69-144A23ADBF6C", business, "https://app.intellicount.no/IntelliCountWS/IntelliCountWS.asmx", 1);
            }     
            UpdateExternalServiceValidFor("FE890F3B-6DF4-4CB7-8A69-144A23ADBF6C", 1, 3); // Update 1 == User based
        
        }

        /// <summary>
        /// Seeds three global services and one global registration for each, all as literal SQL
        /// without parameters. The three service inserts run first, and SourceTable then switches
        /// to RegExternalService for the three registrations. Each step starts a new StringBuilder
        /// so SaveData gets only that step's batch. insertParams is not touched, so it keeps
        /// whatever an earlier call on this instance set.
        /// </summary>
        public virtual void AddExternalServices()
        {
            StringBuilder insertString = new StringBuilder();
            // This value becomes the DisplayFields of the Riskgruppering row only. The Quavoro
            // and Ekonomi rows use 273.
            int validFields = 543;
            // Captions are packed as Key:Caption pairs joined by '#', three buttons here. The
            // string is placed inside a quoted SQL literal, so a caption containing a single quote
            // would break the statement.
            string buttoncaptions = "ButtonRiskReport:Riskrapportering#ButtonPatientReport:Rapportera patienter till Drataren#ButtonDeflectionReport:Rapportera avvikelse";

            //QuavoRo client
            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '00F0723A-67BC-418B-A6D5-9AEB0B3A24A6') < 1) ");
            insertString.AppendLine(@"begin ");
            insertString.AppendLine(@"INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
            insertString.AppendLine(@"VALUES ('00F0723A-67BC-418B-A6D5-9AEB0B3A24A6','Quavoro',2,0,273,'https://mss.quavoro.se/webservices/QuavoRoServices.asmx','Drataren QuavoRo Web Service');");
            insertString.AppendLine(@"end ");

            this.UpdateString = @"";
            this.InsertString = insertString.ToString();
            this.DeleteString = @"";
            this.SourceTable = "ExternalService";
            this.CmdType = CommandType.Text;
            this.SaveData();
            insertString = new StringBuilder();

            //LANVIVIO Riskreport
            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = 'FD5CF748-5E5D-4C30-870E-D7AC6CCCB592') < 1) ");
            insertString.AppendLine(@"begin ");
            insertString.AppendLine(@"INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
            // validFields is joined in as text, so the VALUES list reads 543 in the DisplayFields
            // position.
            insertString.AppendLine(@"VALUES ('FD5CF748-5E5D-4C30-870E-D7AC6CCCB592','LANVIVIO Riskgruppering',0,0," + validFields.ToString() + ",'https://rg.quavoro.se/webservices/rgws.asmx','Drataren Riskgruppering Web Service')");
            insertString.AppendLine(@"end ");

            // SourceTable and CmdType stay as set for the first insert.
            this.InsertString = insertString.ToString();
            this.SaveData();
            insertString = new StringBuilder();

            //LANVIVIO ekonomi client
            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '63F0B737-3B93-4A61-B91E-7A4B7C84DC5D') < 1) ");
            insertString.AppendLine(@"begin ");
            insertString.AppendLine(@"INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
            insertString.AppendLine(@"VALUES ('63F0B737-3B93-4A61-B91E-7A4B7C84DC5D', 'LANVIVIO Ekonomi', 1, 0, 273, 'http://dataservice.lanvivio.se:80/idb','Drataren Ekonomi Web Service')");
            insertString.AppendLine(@"end ");

            this.InsertString = insertString.ToString();
            this.SaveData();
            insertString = new StringBuilder();

            //QuavoRo Registration
            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '00F0723A-67BC-418B-A6D5-9AEB0B3A24A6') < 1) ");
            insertString.AppendLine(@"begin ");
            insertString.AppendLine(@"INSERT INTO RegExternalService (ExternalService_GUID,URL,UserName, Password, Active, ButtonCaptions) ");
            insertString.AppendLine(@"VALUES('00F0723A-67BC-418B-A6D5-9AEB0B3A24A6','https://mss.quavoro.se/webservices/QuavoRoServices.asmx','USERNAME_PLACEHOLDER','PASSWORD_PLACEHOLDER',1,'ButtonQuavoRo:Rapportera till QuavoRo')");
            insertString.AppendLine(@"end ");

            this.InsertString = insertString.ToString();
            // The two registrations that follow reuse this SourceTable.
            this.SourceTable = "RegExternalService";
            this.SaveData();
            insertString = new StringBuilder();

            //LANVIVIO Riskreport Registration
            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = 'FD5CF748-5E5D-4C30-870E-D7AC6CCCB592') < 1) ");
            insertString.AppendLine(@"begin ");
            // Unlike the registration above, this one supplies a fixed RegExternalServiceGUID and
            // explicit NULLs for Business_ID, Employee_ID and User_ID, making it a global row.
            insertString.AppendLine(@"INSERT INTO RegExternalService (RegExternalServiceGUID,ExternalService_GUID,Business_ID,Employee_ID,User_ID,URL,UserName, Password, Active, ButtonCaptions)");
            insertString.AppendLine(@"VALUES ('C3D47ED8-839C-42FB-AC42-75525089F72D','FD5CF748-5E5D-4C30-870E-D7AC6CCCB592',NULL,NULL,NULL,'https://rg.quavoro.se/webservices/rgws.asmx','USERNAME_PLACEHOLDER','PASSWORD_PLACEHOLDER',1, '" + buttoncaptions + "')");
            insertString.AppendLine(@"end ");

            this.InsertString = insertString.ToString();
            this.SaveData();
            insertString = new StringBuilder();

            //LANVIVIO ekonomi client Registration
            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '63F0B737-3B93-4A61-B91E-7A4B7C84DC5D') < 1) ");
            insertString.AppendLine(@"begin ");
            insertString.AppendLine(@"INSERT INTO RegExternalService (RegExternalServiceGUID,ExternalService_GUID,Business_ID,Employee_ID,User_ID,URL, Active)");
            insertString.AppendLine(@"VALUES('DDB62469-253F-4D78-B7CC-06A0189C0B8A', '63F0B737-3B93-4A61-B91E-7A4B7C84DC5D', NULL,NULL, NULL, 'http://dataservice.lanvivio.se:80/idb', 1)");
            insertString.AppendLine(@"end ");

            this.InsertString = insertString.ToString();
            this.SaveData();
        }

        /// <summary>
        /// Seeds the service row and one global registration with fixed GUIDs. insertParams is
        /// first set to an empty array so parameters from an earlier call on this instance do not
        /// stay attached to this literal SQL. SourceTable, CmdType, UpdateString and DeleteString
        /// are not set here, so they keep earlier values.
        /// </summary>
        public virtual void AddExternalServicesAlfaERecept()
        {
            this.insertParams = new SqlParameter[0];

            StringBuilder insertString = new StringBuilder();
            //AlfaERecept client
            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = 'DC7AF004-7F2F-4698-9FF2-4C8535A968DD') < 1) ");
            insertString.AppendLine(@"BEGIN ");
            insertString.AppendLine(@"INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
            insertString.AppendLine(@"VALUES ('DC7AF004-7F2F-4698-9FF2-4C8535A968DD','Alfa E-recept',4,0,31,'https://integration.e-recept.se/v1.1/ServiceAlfaErecept.svc','Alfa E-recept Web Service')");
            insertString.AppendLine(@"END ");

            this.InsertString = insertString.ToString();
            this.SaveData();

            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = 'DC7AF004-7F2F-4698-9FF2-4C8535A968DD') < 1) ");
            insertString.AppendLine(@"BEGIN ");
            insertString.AppendLine(@"INSERT INTO RegExternalService (RegExternalServiceGUID,ExternalService_GUID,Business_ID,Employee_ID,User_ID,URL,UserName, Password, Active, ButtonCaptions)");
            insertString.AppendLine(@"VALUES ('9D018154-9F10-497D-8A2B-93A4E4536CC8','DC7AF004-7F2F-4698-9FF2-4C8535A968DD',NULL,NULL,NULL,'https://integration.e-recept.se/v1.1/ServiceAlfaErecept.svc','USERNAME_PLACEHOLDER','PASSWORD_PLACEHOLDER',1, '')");
            insertString.AppendLine(@"END ");

            this.InsertString = insertString.ToString();
            this.SaveData();
        }

        /// <summary>
        /// Same two-step service and registration seeding as the method above. The registration
        /// stores an empty URL, a fixed UserName and a NULL Password.
        /// </summary>
        public virtual void AddExternalServicesEprescriptionNorway()
        {
            this.insertParams = new SqlParameter[0];

            StringBuilder insertString = new StringBuilder();
            //E-resept Forskrivningsmodul for clinic
            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = 'E76DE60D-73C1-44F5-942C-351C36BB7D09') < 1) ");
            insertString.AppendLine(@"BEGIN ");
            insertString.AppendLine(@"INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, Description)");
            insertString.AppendLine(@"VALUES ('E76DE60D-73C1-44F5-942C-351C36BB7D09', 'E-resept Forskrivningsmodul', 9, 0, 6, '', 'Create admin user in FM')");
            insertString.AppendLine(@"END ");

            this.InsertString = insertString.ToString();
            this.SaveData();

            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = 'E76DE60D-73C1-44F5-942C-351C36BB7D09') < 1) ");
            insertString.AppendLine(@"BEGIN ");
            insertString.AppendLine(@"INSERT INTO RegExternalService (RegExternalServiceGUID, ExternalService_GUID, Business_ID, Employee_ID, User_ID, URL, UserName, Password, Active, ButtonCaptions)");
            insertString.AppendLine(@"VALUES ('C7472069-6B01-4E17-B0D1-29C22C096817', 'E76DE60D-73C1-44F5-942C-351C36BB7D09', NULL, NULL, NULL, '', 'RallavikFM', NULL, 1, '')");
            insertString.AppendLine(@"END ");

            this.InsertString = insertString.ToString();
            this.SaveData();
        }

        /// <summary>
        /// The GUID is kept in one constant and interpolated into all four places it appears, so
        /// the service row, its guard and its registration always refer to the same service. As in
        /// the methods above, only InsertString and insertParams are set before SaveData.
        /// </summary>
        public virtual void AddExternalServicesSFM()
        {
            this.insertParams = new SqlParameter[0];

            const string SFMGUID = "B99211A9-1696-4969-A4B8-0F02B84522BC";

            StringBuilder insertString = new StringBuilder();
            //E-resept SFM for clinic
            insertString.AppendLine($@"IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '{SFMGUID}') < 1) ");
            insertString.AppendLine(@"BEGIN ");
            insertString.AppendLine(@"INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, Description)");
            // DisplayFields 4097 is the same value passed for the contact and reservation register
            // service below.
            insertString.AppendLine($@"VALUES ('{SFMGUID}', 'E-resept SFM', 28, 0, 4097, 'https://sfm.opusdental.com/', 'Admin panel for SFM')");
            insertString.AppendLine(@"END ");

            this.InsertString = insertString.ToString();
            this.SaveData();

            insertString.AppendLine($@"IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '{SFMGUID}') < 1) ");
            insertString.AppendLine(@"BEGIN ");
            insertString.AppendLine(@"INSERT INTO RegExternalService (RegExternalServiceGUID, ExternalService_GUID, Business_ID, Employee_ID, User_ID, URL, UserName, Password, Active, ButtonCaptions)");
            insertString.AppendLine($@"VALUES ('1B013622-453F-48AF-B1E7-806AD7CAC020', '{SFMGUID}', NULL, NULL, NULL, 'https://sfm.opusdental.com/', NULL, NULL, 1, NULL)");
            insertString.AppendLine(@"END ");

            this.InsertString = insertString.ToString();
            this.SaveData();
        }

        /// <summary>
        /// Assigns the SQL straight to InsertString instead of building it. The service row carries
        /// both DefaultURL and DefaultURL2, and the registration copies both into URL and URL2.
        /// SourceTable and CmdType are not set here, so earlier values apply.
        /// </summary>
        public virtual void AddExternalServicesHpr()
        {
            this.insertParams = new SqlParameter[0];

            // Ensure the HPR external service exists
            this.InsertString = @"
IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '84F71B0C-6ADA-446D-A4DA-81323865537D') < 1)
BEGIN
    INSERT INTO ExternalService (ExternalServiceGUID, ServiceName, ServiceID, ValidFor, DisplayFields, DefaultURL, DefaultURL2, Description)
    VALUES ('84F71B0C-6ADA-446D-A4DA-81323865537D', 'HPR', 29, 0, 16409, 'https://api.offentlig.hpr.privilix.no/', 'https://maskinporten.no/token', 'Helsepersonellregisteret (PRIVILIX)')
END";
            this.SaveData();

            // Ensure the HPR external service registration exists
            this.InsertString = @"
IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '84F71B0C-6ADA-446D-A4DA-81323865537D') < 1)
BEGIN
    INSERT INTO RegExternalService (RegExternalServiceGUID, ExternalService_GUID, Business_ID, Employee_ID, User_ID, URL, URL2, Active)
    VALUES ('3E62CFB9-6C47-4A8E-BE34-3CB3AD8EC174', '84F71B0C-6ADA-446D-A4DA-81323865537D', NULL, NULL, NULL, 'https://api.offentlig.hpr.privilix.no/', 'https://maskinporten.no/token', 1)
END";
            this.SaveData();
        }

        /// <summary>
        /// Seeds the service through the URL-aware overload, then adds one global registration
        /// carrying the same second URL. The registration uses the overload without Business_ID, so
        /// it is skipped if any registration for this GUID already exists.
        /// </summary>
        public void AddExternalServiceContactAndReservationRegister()
        {
            // The named argument skips defaultUrlPRIVILIX, which stays empty and is therefore stored as
            // NULL.
            this.InsertExternalService("2C033D82-5D0C-420F-8D30-266990E083AC", "Kontakt- og reservasjonsregisteret", 20,
                                       0, 4097, "https://krr.digdir.no/", "Kontakt- og reservasjonsregisteret",
                                       defaultURL2: "https://maskinporten.no");

            this.InsertRegExternalService("2C033D82-5D0C-420F-8D30-266990E083AC", "https://krr.digdir.no/", 1,
                                          defaultURL2: "https://maskinporten.no");
        }

        /// <summary>
        /// Insert EPrescriptionItems item to RALLAVIK
        /// </summary>
        public int InsertEPrescriptionItems(PrescriptionItem item, int dentalRecordId)
        {
            // Limit "ProductId" to 250 and "UnstructuredDosageAdmin" to 1000 characters
            if (item.ProductId.Length > 250) { item.ProductId = item.ProductId.Substring(0, 250); }
            // A null ProductId or UnstructuredDosageAdmin throws NullReferenceException at the
            // length checks. Example: a 1200-character dosage keeps its first 1000 characters.
            if (item.UnstructuredDosageAdmin.Length > 1000) { item.UnstructuredDosageAdmin = item.UnstructuredDosageAdmin.Substring(0, 1000); }

            var insertString = new StringBuilder();

            // No existence guard: every call inserts a new PredefinedPrescriptions row.
            // SourceTable, CmdType, UpdateString and DeleteString are not set here, so earlier
            // values on this instance apply.
            this.insertParams = new SqlParameter[11];
            this.insertParams[0] = new SqlParameter("@IdType", item.IdType);
            this.insertParams[1] = new SqlParameter("@ProductId", item.ProductId);
            this.insertParams[2] = new SqlParameter("@CareCoverageType", item.CareCoverageType);
            this.insertParams[3] = new SqlParameter("@DispensingRepeatNumber", item.DispensingRepeatNumber);
            this.insertParams[4] = new SqlParameter("@NumberOfPackages", item.NumberOfPackages);
            this.insertParams[5] = new SqlParameter("@SubstitutionTypeEby", item.SubstitutionTypeEby);
            this.insertParams[6] = new SqlParameter("@SubstitutionTypePro", item.SubstitutionTypePro);
            this.insertParams[7] = new SqlParameter("@TimeUnit", item.TimeUnit);
            this.insertParams[8] = new SqlParameter("@TimeValue", item.TimeValue);
            this.insertParams[9] = new SqlParameter("@UnstructuredDosageAdmin", item.UnstructuredDosageAdmin);
            this.insertParams[10] = new SqlParameter("@DentalRecord_ID", dentalRecordId);

            insertString.AppendLine(@"INSERT INTO PredefinedPrescriptions (IdType, ProductId, CareCoverageType, DispensingRepeatNumber, NumberOfPackages, SubstitutionTypeEby, SubstitutionTypePro, TimeUnit, TimeValue, UnstructuredDosageAdmin, DentalRecord_ID) ");

            insertString.AppendLine(@"VALUES ");

            insertString.AppendLine(@"(@IdType, @ProductId, @CareCoverageType, @DispensingRepeatNumber, @NumberOfPackages, @SubstitutionTypeEby, @SubstitutionTypePro, @TimeUnit, @TimeValue, @UnstructuredDosageAdmin, @DentalRecord_ID);");

            this.InsertString = insertString.ToString();

            return this.SaveData();
        }

        /// <summary>
        /// Records one prescription against a dental record. Guid.Parse throws FormatException for
        /// a malformed Id or LibId and ArgumentNullException for null, before any SQL runs.
        /// RegistrationType is cast to int for the status column. There is no guard, so repeated
        /// calls add repeated rows.
        /// </summary>
        public int InsertEPrescriptionNorway(OPUS.BusinessLogic.Entities.Eprescription.Prescription item, int dentalRecordId)
        {
            var insertString = new StringBuilder();

            insertParams = new SqlParameter[4];
            insertParams[0] = new SqlParameter("@ExternalPrescriptionID", System.Guid.Parse(item.Id));
            insertParams[1] = new SqlParameter("@ExternalPrescriptionStatus", (int)item.RegistrationType);
            insertParams[2] = new SqlParameter("@DentalRecord_ID", dentalRecordId);
            insertParams[3] = new SqlParameter("@LibID", System.Guid.Parse(item.LibId));

            insertString.AppendLine(@"INSERT INTO EprescriptionNorway (ExternalPrescriptionID, ExternalPrescriptionStatus, DentalRecord_ID, LibID) ");
            insertString.AppendLine(@"VALUES ");
            insertString.AppendLine(@"(@ExternalPrescriptionID, @ExternalPrescriptionStatus, @DentalRecord_ID, @LibID);");

            this.InsertString = insertString.ToString();

            return SaveData();
        }

        /// <summary>
        /// Seeds two services the same way: a service row with ValidFor 0, DisplayFields 8 and an
        /// empty DefaultURL, then a global registration with a fixed RegExternalServiceGUID.
        /// SourceTable is switched to the matching table before each SaveData. insertParams is not
        /// set here.
        /// </summary>
        public virtual void AddExternalServicesNavet()
        {
            StringBuilder insertString = new StringBuilder();
            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = 'eccd9c74-1633-4850-9644-c9607f0b3ddc') < 1) ");
            insertString.AppendLine(@"begin ");
            insertString.AppendLine(@"INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
            insertString.AppendLine(@"VALUES ('eccd9c74-1633-4850-9644-c9607f0b3ddc','Navet Personsök',5,0,8,'','Navet Web Service');");
            insertString.AppendLine(@"end ");

            this.UpdateString = @"";
            this.InsertString = insertString.ToString();
            this.DeleteString = @"";
            this.SourceTable = "ExternalService";
            this.CmdType = CommandType.Text;
            this.SaveData();
            insertString = new StringBuilder();


            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = 'eccd9c74-1633-4850-9644-c9607f0b3ddc') < 1) ");
            insertString.AppendLine(@"begin ");
            insertString.AppendLine(@"INSERT INTO RegExternalService (RegExternalServiceGUID,ExternalService_GUID,Business_ID,Employee_ID,User_ID,URL, Active)");
            // URL is NULL in this registration, while the service row's DefaultURL above is an
            // empty string.
            insertString.AppendLine(@"VALUES('564ffaf4-de79-44c5-bb11-6fb79cdf5a4d', 'eccd9c74-1633-4850-9644-c9607f0b3ddc', NULL,NULL, NULL, NULL, 1)");
            insertString.AppendLine(@"end ");

            this.InsertString = insertString.ToString();
            this.SourceTable = "RegExternalService";
            this.SaveData();

            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '21320e49-d9aa-4b25-ad42-888f63ebf097') < 1) ");
            insertString.AppendLine(@"begin ");
            insertString.AppendLine(@"INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
            insertString.AppendLine(@"VALUES ('21320e49-d9aa-4b25-ad42-888f63ebf097','Navet Namnsök',6,0,8,'','Navet Web Service');");
            insertString.AppendLine(@"end ");

            this.UpdateString = @"";
            this.InsertString = insertString.ToString();
            this.DeleteString = @"";
            this.SourceTable = "ExternalService";
            this.CmdType = CommandType.Text;
            this.SaveData();
            insertString = new StringBuilder();


            insertString.AppendLine(@"IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '21320e49-d9aa-4b25-ad42-888f63ebf097') < 1) ");
            insertString.AppendLine(@"begin ");
            insertString.AppendLine(@"INSERT INTO RegExternalService (RegExternalServiceGUID,ExternalService_GUID,Business_ID,Employee_ID,User_ID,URL, Active)");
            insertString.AppendLine(@"VALUES('77dbe039-f3de-4cec-90c7-aeadc7c266eb', '21320e49-d9aa-4b25-ad42-888f63ebf097', NULL,NULL, NULL, NULL, 1)");
            insertString.AppendLine(@"end ");

            this.InsertString = insertString.ToString();
            this.SourceTable = "RegExternalService";
            this.SaveData();
        }

        /// <summary>
        /// Each helper builds its own fetcher and hands it this modifier's LoginInfo, so reads and
        /// writes use the same LoginInfo.
        /// </summary>
        private List<int> GetBusinessesWithRegistratedExternalService(string externalServiceGuid)
        {
            ExternalServiceFetcher externalServiceFetcher = new ExternalServiceFetcher();
            externalServiceFetcher.LoginInfo = this.LoginInfo;
            return externalServiceFetcher.GetBusinessWithRegistratedExternalService(externalServiceGuid);
        }

        private List<int> GetBusinessesWithLicence(int permissionEntityID)
        {
            ExternalServiceFetcher externalServiceFetcher = new ExternalServiceFetcher();
            externalServiceFetcher.LoginInfo = this.LoginInfo;
            return externalServiceFetcher.GetBusinessesWithLicence(permissionEntityID);
        }

        /// <summary>
        /// Returns the active businesses missing from the registered list, in the order given;
        /// duplicates in activeBusinesses stay duplicated. List.Contains is a linear scan, so cost
        /// grows with the product of both list sizes. Example: active [1, 2, 3] and registered [2]
        /// give [1, 3]; an empty activeBusinesses gives an empty list.
        /// </summary>
        private List<int> GetBusinessesWithoutRegistratedExternalService(string externalServiceGuid, List<int> activeBusinesses)
        {
            List<int> businessesWithRegistratedExternalService = GetBusinessesWithRegistratedExternalService(externalServiceGuid);

            List<int> businessesWithoutRegistratedExternalService = new List<int>();

            foreach (int businessActor in activeBusinesses)
            {
                if (!businessesWithRegistratedExternalService.Contains(businessActor))
                {
                    // Business have no registrated external service in RALLAVIK
                    businessesWithoutRegistratedExternalService.Add(businessActor);
                }
            }
            return businessesWithoutRegistratedExternalService;
        }
        /// <summary>
        /// Keeps the active businesses that appear in the licence list, in the order of
        /// activeBusinesses. Example: active [7, 8] and licence list [8, 9] give [8]. If no active
        /// business holds the licence, the result is empty.
        /// </summary>
        public List<int> GetActiveBusinessesWithLicence(int permissionEntityID, List<int> activeBusinesses)
        {
            List<int> businessesWithLicence = GetBusinessesWithLicence(permissionEntityID);

            List<int> businessesWithLicenceOutput = new List<int>();

            foreach (int businessActor in activeBusinesses)
            {
                if (businessesWithLicence.Contains(businessActor))
                {
                    // Business has the licence
                    businessesWithLicenceOutput.Add(businessActor);
                }
            }
            return businessesWithLicenceOutput;
        }
    }
}
