/*
 * Gives the business layer one entry point to configured external services and to e-prescription
 * journaling. Service settings are read from the database through the fetcher and
 * ExternalServiceImplemenatation.GetDetailsForExternalService, which fills its ref parameters.
 * Those values then build clients for e-prescription, Navet and the deviation service.
 * E-prescriptions are written as dental journal records through RecordModifier, or as their own
 * rows through the shared dbModifier, whose LoginInfo is copied from Facade.Connection.LoginInfo
 * right before each insert. A WinForms context menu links a health care agent to a browser window
 * that shows e-prescription status.
 */
using System;
using System.Collections.Generic;
using System.Web;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Collections;
using OPUS.DataAccess;
using OPUS.BusinessLogic.ServiceAlfaErecept;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Migrated.OPUS.General;
using OPUS.BusinessLogic.Wrappers;
using OPUS.Crypto;
using OPUS.General;
using System.Text;
using System.Security.Cryptography.X509Certificates;
using OPUS.Data.Main;
using OPUS.DataAccess.Main.ExternalService;
using OPUS.BusinessLogic.DeviationService;
using System.ServiceModel;
using OPUS.Main;


namespace OPUS.BusinessLogic.Controllers
{
    public class ExternalServicesController
    {
        /// <summary>
        /// Both data-access objects are created once per controller and reused by every method;
        /// dbModifier gets its LoginInfo refreshed before each write.
        /// </summary>
        private OPUS.DataAccess.Main.ExternalServiceFetcher dbFetcher;
        private OPUS.DataAccess.Main.ExternalServiceModifier dbModifier;
        public ExternalServicesController()
        {
            dbFetcher = new OPUS.DataAccess.Main.ExternalServiceFetcher();
            dbModifier = new OPUS.DataAccess.Main.ExternalServiceModifier();
        }

        /// <summary>
        /// Virtual so a subclass can supply the service list differently; here the scope and owner
        /// go straight to the fetcher.
        /// </summary>
        public virtual DataSet GetExternalServices(OPUS.Main.ExternalServiceValidFor IsValidFor, int ownerId)
        {
            DataSet ds = null;

            ds = dbFetcher.GetExternalServices(IsValidFor, ownerId);

            return ds;
        }

        /// <summary>
        /// Pass-through in which ExternalServiceImplemenatation fills every ref argument, so
        /// callers must pass variables, and the data set variable can be replaced by that call.
        /// </summary>
        public void GetDetailsForExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID serviceId, OPUS.Main.ExternalServiceValidFor validFor,
            int actorId, ref string userName, ref string password, ref bool active, ref string url, ref Hashtable buttonTexts, ref DataSet _dsExternalServices,
            ref bool testMode)
        {
            ExternalServiceImplemenatation.GetDetailsForExternalService(serviceId, validFor, actorId, ref userName, ref password, ref active, ref url, ref buttonTexts, ref _dsExternalServices, ref testMode);
        }
        /// <summary>
        /// Ge an instance of a external service
        /// </summary>
        /// <param name="type">The type of external service</param>
        /// <param name="url">The url of the external service. Can be provided if the url is not stored in db</param>
        /// <returns></returns>
        public ExternalService CreateInstance(ExternalServiceImplemenatation.ExternalServiceTypeID type, string url)
        {
            ExternalService myInstance = ExternalServiceImplemenatation.Instance(type, url);
            return myInstance;
        }
        /// <summary>
        /// Get an instance of Ereceipt Service.
        /// Get the settings for external service Ereceipt from db and create an instance 
        /// of the ExternalServiceEreceipt class with the specified settings and return 
        /// it
        /// </summary>
        /// <returns></returns>
        public EreceptExternalService GetEreceptServiceInstance()
        {
            // These defaults are what the ref call starts from; after it, only the url, user name
            // and password go into the returned service.
            string userName = String.Empty;
            string password = String.Empty;
            bool active = false;
            string url = String.Empty;
            Hashtable buttonTexts = null;
            DataSet dsExternalServices = null;
            bool testMode = false;

            // The service list is loaded first and passed by ref into the details call; both calls
            // use the Database scope and the same -1 owner ID.
            dsExternalServices = this.GetExternalServices(OPUS.Main.ExternalServiceValidFor.Database, -1);

            // Fetch the information from database
            ExternalServiceImplemenatation.GetDetailsForExternalService(
                ExternalServiceImplemenatation.ExternalServiceTypeID.eRecept,
                OPUS.Main.ExternalServiceValidFor.Database,
                -1,
                ref userName,
                ref password,
                ref active,
                ref url,
                ref buttonTexts,
                ref dsExternalServices,
                ref testMode);

            return new EreceptExternalService(url, userName, password);
        }

        /// <summary>
        /// Same lookup as GetEreceptServiceInstance but for the eRecept_Norway type; it returns
        /// just the stored user name and password.
        /// </summary>
        public ExternalServiceUser GetEreceptNorwayExternalUser()
        {
            string userName = string.Empty;
            string password = string.Empty;
            bool active = false;
            string url = string.Empty;
            Hashtable buttonTexts = null;
            DataSet dsExternalServices = null;
            bool testMode = false;

            dsExternalServices = this.GetExternalServices(OPUS.Main.ExternalServiceValidFor.Database, -1);

            // Fetch the information from database
            ExternalServiceImplemenatation.GetDetailsForExternalService(
                ExternalServiceImplemenatation.ExternalServiceTypeID.eRecept_Norway,
                OPUS.Main.ExternalServiceValidFor.Database,
                -1,
                ref userName,
                ref password,
                ref active,
                ref url,
                ref buttonTexts,
                ref dsExternalServices,
                ref testMode);

            return new ExternalServiceUser(userName, password);
        }

        /// <summary>
        /// Uses the longer GetDetailsForExternalService overload, which also fills crypto ID,
        /// authority, certificate bytes, encrypted password data and agent domain for NavetPP.
        /// </summary>
        public NavetWebServiceWrapper GetNavetServiceInstance()
        {
            string userName = string.Empty;
            string password = string.Empty;
            bool active = false;
            string url = string.Empty;
            Hashtable buttonTexts = null;
            DataSet dsExternalServices = null;
            bool testMode = false;
            string authority = string.Empty;
            object certification = null;
            int chryptoId = -1;
            object chryptoData = null;
            var agentDomain = "";

            // get access info 
            dsExternalServices = this.GetExternalServices(OPUS.Main.ExternalServiceValidFor.Database, -1);

            // Fetch the information from database
            ExternalServiceImplemenatation.GetDetailsForExternalService(
                ExternalServiceImplemenatation.ExternalServiceTypeID.NavetPP,
                OPUS.Main.ExternalServiceValidFor.Database,
                -1,
                ref userName,
                ref password,
                ref active,
                ref url,
                ref buttonTexts,
                ref dsExternalServices,
                ref testMode,
                ref chryptoId,
                ref authority,
                ref certification,
                ref chryptoData,
                ref agentDomain);

            // get the certificate
            X509Certificate2 certificate = null;
            // A certificate is built only when certificate bytes were stored.
            if (certification != null)
            {
                string chryptoValue = "";
                // The stored password bytes become a string through the system default encoding
                // and are then Blowfish-decrypted; with no password data, the certificate is
                // loaded with an empty password.
                if (chryptoData != null)
                {
                    var pKey = (byte[])chryptoData;
                    var oString = System.Text.Encoding.Default.GetString(pKey);
                    chryptoValue = OPUS.Crypto.Blowfish.Decrypt("CHRYPTO_KEY_PLACEHOLDER", oString);
                }

                // MachineKeySet puts the private key in the machine key store instead of the
                // current user's profile.
                certificate = new X509Certificate2((byte[])certification, chryptoValue, X509KeyStorageFlags.MachineKeySet);
            }

            // The wrapper comes from its static Instance method, and its mode and order ID are set
            // on every run of this method.
            NavetWebServiceWrapper myInstance = NavetWebServiceWrapper.Instance();
            // SetCertificate is skipped when no certificate bytes were stored.
            if (certificate != null)
            {
                myInstance.SetCertificate(certificate);
            }

            // Default to live mode
            myInstance.ApplicationMode = Mode.Live;

            //If TestMode = true then overwrite  ApplicationMode as Test
            if (testMode)
            {
                // Live was set just above, so a Test mode from an earlier call never carries over;
                // only the stored test flag turns it on.
                myInstance.ApplicationMode = Mode.Test;
            }

            // The agent domain from the service settings becomes OrderID; it stays an empty string
            // if the details call leaves it unchanged.
            myInstance.OrderID = agentDomain;

            return myInstance;
        }

        /// <summary>
        /// Forwards to the data-access helper and returns its dialog result.
        /// </summary>
        public DialogResult CreateBrowserWindow(string url, string caption, int width, int height)
        {
            return OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.CreateBrowserWindow(url, caption, width, height);
        }

        //EReceipt
        /// <summary>
        /// If items are present, create a determined record related to Ereceptnews
        /// </summary>
        /// <param name="items">The items</param>
        /// <param name="BID">Responsible dentist ID</param>
        /// <param name="RID">Journal number</param>
        /// <param name="PID">Patient ID</param>
        /// <returns> The record ID if items present else returns -1</returns>
        public int CreateEreceptJournalRecord(
            List<PrescriptionItem> items,
            int BID,
            int RID,
            int PID)
        {
            // Both start as null and go by ref to InsertRecord; this method does not read them
            // afterwards.
            SqlTransaction trans = null;
            SqlConnection conn = null;
            // A null or empty item list writes nothing and returns -1.
            if (items == null || items.Count == 0)
            {
                
                return -1;
            }
            int recordID;
            // Create a new prescription record
            OPUS.DataAccess.Dental.RecordModifier rm = new OPUS.DataAccess.Dental.RecordModifier();
            rm.LoginInfo = Facade.Connection.LoginInfo;
            // Two texts come from the same items, the full specification and a shorter info text;
            // both have one line per item, each ending in a line break.
            string specification = GetDetaultInfoSpecification(items);
            string info = GetDetaultInfo(items);                      
            // Info keeps only its first 80 characters, which can split an item's line. For
            // example, two 60-character lines plus two-character line breaks make 124 characters,
            // cut to 80.
            if(info.Length > 80)
                info = info.Substring(0, 80);
            
            // Written as an eReceptPres record dated now, with BID as responsible, RID as journal
            // and PID as patient; the ID InsertRecord returns is passed back unchanged.
            recordID = rm.InsertRecord(
                ref conn,
                ref trans,
                BID,
                RID,
                PID,
                DateTime.Now,
                null,
                (short)OPUS.DataAccess.Dental.Record.RecordType.eReceptPres,
                specification,
                1,
                "U",
                null,
                null,
                info,
                null,
                null,
                null,
                null,
                null,
                null,
                false,
                0,
                null,
                null,
                null,
                0,
                null,
                0,
                0,
                1,
                null,
                null);
            return recordID;
        }

        /// <summary>
        /// Gets the detaul info specification.
        /// </summary>
        /// <param name="psItems">The items.</param>
        /// <returns></returns>
        private string GetDetaultInfoSpecification(List<PrescriptionItem> psItems)
        {

            // Only format arguments 3, 4 and 9 appear in the text, so each line shows the package
            // count, product ID and unstructured dosage. For 2 packages, product P1 and dosage 1x3
            // it reads "E-recept utskrift, Antal paket: 2, Produkt Id: P1, Dosering: 1x3".
            StringBuilder strBuilder = new StringBuilder();
            foreach (var item in psItems)
            {
                strBuilder.AppendLine(
                    String.Format("E-recept utskrift, Antal paket: {3}, Produkt Id: {4}, Dosering: {9}",
                                  item.CareCoverageType.ToString(),
                                  item.DispensingRepeatNumber.ToString(),
                                  item.IdType.ToString(),
                                  item.NumberOfPackages,
                                  item.ProductId,
                                  item.SubstitutionTypeEby.ToString(),
                                  item.SubstitutionTypePro.ToString(),
                                  item.TimeUnit.ToString(),
                                  item.TimeValue.ToString(),
                                  item.UnstructuredDosageAdmin));

            }
            return strBuilder.ToString();
        } 
        
        /// <summary>
        /// Gets the detaul info 
        /// </summary>
        /// <param name="psItems">The items.</param>
        /// <returns></returns>
        private string GetDetaultInfo(List<PrescriptionItem> psItems)
        {

            // Same layout as GetDetaultInfoSpecification with a shorter prefix; this is the text
            // later cut to 80 characters for the info field.
            StringBuilder strBuilder = new StringBuilder();
            foreach (var item in psItems)
            {
                strBuilder.AppendLine(
                    String.Format("E-recept, Antal paket: {3}, Produkt Id: {4}, Dosering: {9}",
                                  item.CareCoverageType.ToString(),
                                  item.DispensingRepeatNumber.ToString(),
                                  item.IdType.ToString(),
                                  item.NumberOfPackages,
                                  item.ProductId,
                                  item.SubstitutionTypeEby.ToString(),
                                  item.SubstitutionTypePro.ToString(),
                                  item.TimeUnit.ToString(),
                                  item.TimeValue.ToString(),
                                  item.UnstructuredDosageAdmin));

            }
            return strBuilder.ToString();
        }

        //GalbemexLink
        public bool CheckGalbemexLinkSettings()
        {
            // A new service object is made for each call, and none is kept on the controller.
            GalbemexExternalService vService = new GalbemexExternalService();
            return vService.CheckGalbemexSettings();
        }

        public string GetMissingGalbemexLinkSettings()
        {
            GalbemexExternalService vService = new GalbemexExternalService();
            return vService.GetMissingGalbemexSettings();
        }

        #region Deviations
        /// <summary>
        /// Configured means the stored URL is non-empty. A DBNull URL column becomes an empty
        /// string and counts as not configured, but a missing row makes GetDeviationServiceUrl
        /// throw instead of returning false.
        /// </summary>
        public bool IsBralaniaServiceConfigured()
        {
            return !String.IsNullOrEmpty(GetDeviationServiceUrl());
        }

        /// <summary>
        /// Success is shown only by the absence of an exception: the call's result is discarded,
        /// and any connection or service error reaches the caller.
        /// </summary>
        public void TestDeviationServiceConnection()
        {
            var serviceUrl = GetDeviationServiceUrl();
            // With no URL the method returns without contacting anything, the same outcome a
            // successful call gives.
            if (string.IsNullOrEmpty(serviceUrl))
            {
                return;
            }

            // The URL is lowercased before the scheme check, so both HTTPS: and https: select
            // transport security.
            BasicHttpBinding binding = GenerateDeviationServiceHttpBinding(serviceUrl.ToLower().StartsWith("https:"));

            // Five-second limits on all four phases keep the test from waiting on the binding's
            // defaults of one minute or more.
            binding.OpenTimeout = TimeSpan.FromSeconds(5);
            binding.SendTimeout = TimeSpan.FromSeconds(5);
            binding.ReceiveTimeout = TimeSpan.FromSeconds(5);
            binding.CloseTimeout = TimeSpan.FromSeconds(5);

            EndpointAddress address = new EndpointAddress(serviceUrl);
            DeviationClient client = new DeviationClient(binding, address);
            // A freshly generated GUID is requested only to make a round trip; the answer is not
            // read.
            client.GetDeviation(Guid.NewGuid());
        }

        /// <summary>
        /// Transport mode means HTTPS without message-level security, and None means plain HTTP; no
        /// client credential type is set beyond the binding's defaults.
        /// </summary>
        private static BasicHttpBinding GenerateDeviationServiceHttpBinding(bool useSsl)
        {
            BasicHttpSecurity secMode = new BasicHttpSecurity()
            {
                Mode = useSsl ? BasicHttpSecurityMode.Transport : BasicHttpSecurityMode.None
            };
            BasicHttpBinding binding = new BasicHttpBinding()
            {
                Security = secMode
            };
            return binding;
        }

        private string GetDeviationServiceUrl()
        {
            // This fixed GUID selects the deviation service's row among the external service
            // settings.
            var bralaniaGuid = new Guid("90443717-D781-4E47-BE0C-BA77F8E0A547");
            var data = dbFetcher.GetExternalServices(bralaniaGuid, ExternalServiceValidFor.Database, -1);
            // Reads the URL column of the first row of the first table; a result with no row makes
            // the row indexer throw, and a DBNull URL becomes an empty string.
            return data.Tables[0].Rows[0]["URL"].ToString();
        }

        public DeviationClient GetBralaniaDeviationClient()
        {
            var serviceUrl = GetDeviationServiceUrl();

            // The client is built with its default constructor and then given the stored address
            // and a binding that matches the URL scheme; unlike the connection test, it keeps the
            // binding's default timeouts.
            return new DeviationClient()
            {
                Endpoint =
                {
                    Address = new EndpointAddress(serviceUrl),
                    Binding = GenerateDeviationServiceHttpBinding(serviceUrl.ToLower().StartsWith("https:"))
                }
            };
        }

        #endregion Deviations

        #region BellaRen Norway Specific

        public int CreateEPrescriptionItems(PrescriptionItem item, int dentalRecordId)
        {
            // A null item writes nothing and returns -1.
            if (item == null)
            {
                return -1;
            }

            // LoginInfo is copied onto the shared modifier right before the insert, so the current
            // login is used even if it changed after the controller was created.
            dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return dbModifier.InsertEPrescriptionItems(item, dentalRecordId);            
        }

        #endregion
        #region DF norway
        
        /// <summary>
        /// If a prescription is present and not of type iRp, store it for the dental record
        /// </summary>
        /// <param name="item">The prescription</param>
        /// <param name="dentalRecordId">The dental record ID</param>
        /// <returns> The new ID if stored else returns -1</returns>
        public int CreateEPrescriptionNorway(Prescription item, int dentalRecordId)
        {
            if (item == null || item.RegistrationType == EprescriptionRegistrationType.iRp)
            {
                return -1;
            }
           
            // Same login refresh as in CreateEPrescriptionItems; the insert's return value is the
            // ID handed back.
            dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return dbModifier.InsertEPrescriptionNorway(item, dentalRecordId);
        }
        /// <summary>
        /// Slot 0 of the settings array must hold an ExternalServiceTypeID and, for eRecept, slot 1
        /// must hold a HealthCareAgent. A null or empty array gives an empty menu, eRecept gives
        /// one status item, and any other type gives null.
        /// </summary>
        public ContextMenu GetContextMenu(object[] oExternalServiceSettings, bool enabled)
        {
            ContextMenu context = new ContextMenu();

            if (oExternalServiceSettings != null && oExternalServiceSettings.Length > 0)
            {
                if ((ExternalServiceImplemenatation.ExternalServiceTypeID)oExternalServiceSettings[0] == ExternalServiceImplemenatation.ExternalServiceTypeID.eRecept)
                {

                    // A missing agent is reported by throwing instead of returning an empty menu.
                    if (oExternalServiceSettings[1] == null)
                    {
                        throw new Exception("No Health Care agent provided. ");
                    }

                    HealthCareAgent agent = (HealthCareAgent)oExternalServiceSettings[1];

                    MenuItem statusMenu = new MenuItem("Status för e-Recept");
                    statusMenu.Click += new EventHandler(statusMenu_Click);
                    // The agent rides in the item's Tag, where the click handler reads it back;
                    // enabled only sets the item's Enabled flag.
                    statusMenu.Tag = agent;
                    statusMenu.Enabled = enabled;
                    context.MenuItems.Add(statusMenu);
                }
                else
                {
                    return null;
                }
            }

            return context;
        }

        void statusMenu_Click(object sender, EventArgs e)
        {
            // The sender is cast to MenuItem, so only menu items can raise this handler; a null
            // Tag does nothing.
            MenuItem m = (MenuItem)sender;
            if (m.Tag != null)
            {
                HealthCareAgent agent = (HealthCareAgent)m.Tag;

                this.CreateEReceptStatusBrowserWindow(agent);
            }

        }
        public DialogResult CreateEReceptStatusBrowserWindow(HealthCareAgent agent)
        {
            // Each call builds a new e-prescription service from the database settings to get the
            // agent's status URL, then opens it in a 980 by 660 window titled e-Recept.
            return OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.CreateBrowserWindow(this.GetEreceptServiceInstance().GetStatusURL(agent), "e-Recept", 980, 660);
        }


        /// <summary>
        /// If a prescription is present, create a determined record related to Ereceptnews
        /// </summary>
        /// <param name="pres">The prescription</param>
        /// <param name="BID">Responsible dentist ID</param>
        /// <param name="RID">Journal number</param>
        /// <param name="PID">Patient ID</param>
        /// <param name="userID">User ID used when the prescription names no user</param>
        /// <returns> The record ID if a prescription is present else returns -1</returns>
        public int CreateEreceptNorwayJournalRecord(Prescription pres, int BID, int RID, int PID, int userID)
        {
            // Connection and transaction start as null and go by ref to InsertRecord, as in
            // CreateEreceptJournalRecord.
            SqlTransaction trans = null;
            SqlConnection conn = null;

            // Fetcher to get the user data for the refrerensce
            OPUS.DataAccess.Main.UserFetcher userFetcher = new OPUS.DataAccess.Main.UserFetcher();
            OPUS.DataAccess.Main.ExternalUserFetcher externalUserFetcher = new OPUS.DataAccess.Main.ExternalUserFetcher();
            OPUS.DataAccess.Main.EmployeeFetcher empFetcher = new OPUS.DataAccess.Main.EmployeeFetcher();

            OPUS.Data.Main.UserDS dsUserInfo = new OPUS.Data.Main.UserDS();

            if (pres == null || pres.RegistrationType == EprescriptionRegistrationType.iRp)
            {
                return -1;
            }

            int RefUserId, dentalRecordResposibleId;

            string userName;

            int type;
            bool? isDraft;

            try
            {
                // For eRp registrations the user looked up is the responsible care taker; for
                // other types it is the person who registered the prescription.
                userName = pres.RegistrationType == EprescriptionRegistrationType.eRp ? pres.ResponsibleCareTaker : pres.RegisteredBy;

                if (!string.IsNullOrWhiteSpace(userName))
                {
                    // The external user lookup and the user lookup fill the same data set in turn,
                    // and the first row of its User table gives RefUserId; with no User row, the
                    // indexer throws.
                    dsUserInfo = (UserDS)externalUserFetcher.GetExternalUserByUserName(userName, dsUserInfo);
                    dsUserInfo = (UserDS)userFetcher.GetUserByUsername(userName, dsUserInfo);
                    RefUserId = OpusConvertDBNull.NullToInt(dsUserInfo.Tables["User"].Rows[0]["UserID"]);
                }
                else
                {
                    // A blank name falls back to the userID argument.
                    RefUserId = userID;
                }

                // The responsible employee is found by the care taker's e-prescription user name;
                // with no match or a null data set, BID becomes the responsible ID.
                DataSet dsEmpInfo = empFetcher.GetEmployeeByEPrescriptionUsername(pres.ResponsibleCareTaker);
                if (dsEmpInfo != null && dsEmpInfo.Tables[0].Rows.Count > 0)
                {
                    dentalRecordResposibleId = OpusConvertDBNull.NullToInt(dsEmpInfo.Tables["Employee"].Rows[0]["EmployeeLicenseID"]);
                }
                else
                {
                    dentalRecordResposibleId = BID;
                }
            }
            catch
            {
                throw;
            }

            int recordID;
            // Create a new prescription record
            OPUS.DataAccess.Dental.RecordModifier rm = new OPUS.DataAccess.Dental.RecordModifier();
            rm.LoginInfo = Facade.Connection.LoginInfo;
            // Info is the specification cut to 80 characters, unlike CreateEreceptJournalRecord,
            // which builds a separate shorter text.
            string specificationText = GetDetaultInfoSpecificationNorway(pres);
            string infoText = specificationText;
            if (infoText.Length > 80)
                infoText = infoText.Substring(0, 80);

            // Prescription type and draft flag go into the record where CreateEreceptJournalRecord
            // passes 1 and null.
            type = (int)pres.PrescriptionType;
            isDraft = pres.Draft;

            // The responsible ID is the resolved employee license ID when one was found, and
            // RefUserId is passed where CreateEreceptJournalRecord passes null.
            recordID = rm.InsertRecord(
                ref conn,
                ref trans,
                dentalRecordResposibleId,
                RID,
                PID,
                DateTime.Now,
                null,
                (short)OPUS.DataAccess.Dental.Record.RecordType.eReceptPres,
                specificationText,
                1,
                "U",
                null,
                null,
                infoText,
                null,
                RefUserId,
                null,
                null,
                null,
                null,
                false,
                0,
                null,
                null,
                null,
                0,
                null,
                0,
                0,
                type,
                null,
                isDraft);
            return recordID;
        }

        /// <summary>
        /// Gets the detaul info specification for Norway.
        /// </summary>
        /// <param name="pres">The prescription.</param>
        /// <returns></returns>
        private string GetDetaultInfoSpecificationNorway(Prescription pres)
        {
            StringBuilder strBuilder = new StringBuilder();
            // NotFoundInFM reuses the existing journal text of pres.OpusJournalRecordID and swaps
            // everything before the space ahead of the pipe for the registration type text. For
            // "E-Resept eRp | X" the pipe is at 13 and Substring(0, 12) is "E-Resept eRp", giving
            // "<type text> | X"; Replace swaps every occurrence of that prefix. Text with no pipe,
            // or with a pipe at index 0, gives a negative length, and Substring throws.
            if (pres.RegistrationType == EprescriptionRegistrationType.NotFoundInFM)
            {
                JournalController journalController = new JournalController();
                DataRow journalRecord = journalController.GtalsaNixRow(pres.OpusJournalRecordID);

                string oldSpecificationInfo = journalRecord["Tekst"].ToString();
                int pipeCharIndex = oldSpecificationInfo.IndexOf('|');

                strBuilder.AppendLine(oldSpecificationInfo.Replace(oldSpecificationInfo.Substring(0, pipeCharIndex - 1),
                    EprescriptionEnumToString.EprescriptionRegistrationTypeToString(pres.RegistrationType)));
            }
            else
            {
                // Each optional part is added only when its name is non-blank, each with its own
                // pipe separator; with only a prescriber A, the line reads "E-Resept <type> |
                // <item> | Forskriver: A".
                var instituted = string.IsNullOrWhiteSpace(pres.InstitutedBy) ? "" : " | Instituert av: " + pres.InstitutedBy;
                var prescribed = string.IsNullOrWhiteSpace(pres.Prescriber) ? "" : " | Forskriver: " + pres.Prescriber;
                var approved = string.IsNullOrWhiteSpace(pres.ApprovedBy) ? "" : " | Godkjent av: " + pres.ApprovedBy;

                strBuilder.AppendLine(
                    String.Format("E-Resept {0} | {1}{2}{3}{4}",
                                  EprescriptionEnumToString.EprescriptionRegistrationTypeToString(pres.RegistrationType),
                                  pres.Item,
                                  instituted,
                                  prescribed,
                                  approved));
            }
            return strBuilder.ToString();
        }

        #endregion
    }
}
