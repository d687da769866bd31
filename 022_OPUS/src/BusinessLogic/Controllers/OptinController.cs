/*
 * Downloads payment records from a SOAP account-balancing service and writes each one to a text
 * file; also checks the database for the service settings and for whether the Optin permission is
 * granted. DownloadRemitsFromOptin takes its settings from the caller, builds a transport-secured
 * client and calls FetchAccountBalancing once. It saves the response through XMLSaveHelper and, on
 * success, hands the records to the file writer, whose paths come back through an out list.
 * GetWebserviceSettings reads the stored credentials for a business, and
 * HasCompleteWebserviceSettings turns them into a yes or no. Logging goes through an optional
 * log4net logger and is skipped when none was given.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.ServiceModel;
using System.ServiceModel.Channels;
using log4net;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.OptinWebService;

namespace OPUS.BusinessLogic.Controllers
{
    public class OptinController
    {
        /// <summary>
        /// Null when the parameterless constructor is used; LogInfo and LogError then do nothing.
        /// </summary>
        private ILog _logger;

        public OptinController()
        {
        }

        public OptinController(ILog logger)
        {
            _logger = logger;
        }

        #region Init

        /// <summary>
        /// A null or malformed URL makes the Uri or client constructor throw. The error is logged
        /// and null is returned, which DownloadRemitsFromOptin then meets as a failed call.
        /// </summary>
        private AccountBalancingClient Optin(WebserviceSettings settings)
        {
            DotNetVersionHelper.SetSSLProtocolVersion();

            // Transport security mode means the endpoint address must use https.
            Binding wccbinding = new BasicHttpBinding
            {
                Name = "BasicHttpBinding_IAccountBalancing",
                Security = { Mode = BasicHttpSecurityMode.Transport }
            };

            try {
                return new AccountBalancingClient(wccbinding, new EndpointAddress(new Uri(settings.URL)));
            } catch (Exception ex) {
                this.LogError("AccountBalancingClient error: " + ex.Message);
                return null;
            }
        }

        private WebserviceSettings GetWebserviceSettings(int businessID, bool logError = true)
        {
            WebserviceSettings settings = new WebserviceSettings();

            // Settings are matched by a fixed external-service GUID and by the business id, which
            // is passed as a SQL parameter.
            string qi = "SELECT * FROM RegExternalService WHERE ExternalService_GUID='68D66499-72E6-4B23-9FE6-15D9ECCC61F8' AND Business_ID = @BusinessID";

            List<SqlParameter> slqParams = new List<SqlParameter> { new SqlParameter("@BusinessID", businessID) };
            DataSet ds = DatabaseFactory.ExecuteDataSet(qi, null, slqParams, null, 30, CommandType.Text);

            try {
                if (ds.Tables[0].Rows.Count > 0) {
                    // Each row overwrites the previous values, so with several rows the last one
                    // wins.
                    foreach (DataRow dr in ds.Tables[0].Rows) {
                        settings.Username = (string)dr["UserName"];
                        settings.Password = (string)dr["Password"];
                        settings.URL = (string)dr["URL"];
                    }
                    // SettingsOK is set as soon as any row exists and all casts succeed, even if
                    // some values are blank.
                    settings.SettingsOK = true;
                }
            } catch {
                if (logError) {
                    this.LogError("Cannot find settings for Optin.");
                }
            }
            return settings;
        }

        #endregion

        #region Helpers

        /// <summary>
        /// Writes one file per payment record under a fixed folder, creating the folder if it is
        /// missing, and returns the full paths in record order. A null record list gives an empty
        /// list without touching the disk.
        /// </summary>
        private List<string> GetOCRFilesFromPaymentRecords(AccountBalancingResponse accountBalancingResponse, string username)
        {
            List<string> payments = new List<string>();

            if (accountBalancingResponse.PaymentRecords == null) {
                return payments;
            }

            string foldername = @"C:\OpusLogFiles\OCR";
            if (!Directory.Exists(foldername)) {
                Directory.CreateDirectory(foldername);
            }

            int i = 0;

            // Names follow OptinPaymentRecords_<username>_<yyyyMMddHHmmss>_<index>.txt, with the
            // index counting from 0, so the second record of a run ends in _1.
            string user = username + "_" + DateTime.Now.ToString("yyyyMMddHHmmss");
            foreach (string payment in accountBalancingResponse.PaymentRecords) {
                string filename = Path.Combine(foldername, "OptinPaymentRecords_" + user + "_" + i + ".txt");
                using (var writer = new StreamWriter(filename)) {
                    writer.Write(payment);
                    this.LogInfo("File created: " + filename);
                    writer.Flush();
                    writer.Close();
                }
                i++;
                payments.Add(filename);
            }
            return payments;
        }

        private string[] TestPaymentRecord()
        {
            return new string[]
            {
                "NY000010000080800131449000000000000000000000000000000000000000000000000000000000\r\n" +
                "NY090020000000000000000000000000000000000000000000000000000000000000000000000000\r\n" +
                "NY09153000000002906200029000000000000000000094700            1000003910006000000\r\n" +
                "NY091531000000000000000000000000000000000290620000000000000000000000000000000000\r\n" +
                "NY090088000000010000000400000000000052000290620290620290620000000000000000000000\r\n" +
                "NY000089000000010000000600000000000052000290620000000000000000000000000000000000"
            };
        }

        private void LogInfo(string logText)
        {
            if (_logger != null) {
                _logger.Info(logText);
            }
        }

        private void LogError(string logText)
        {
            if (_logger != null) {
                _logger.Error(logText);
            }
        }

        #endregion

        #region Public

        /// <summary>
        /// Returns true whenever the service call completes without an exception, even if the
        /// response reports failure; in that case the out list stays empty and only the error id
        /// and message are logged. False means the settings flag was off or something threw.
        /// </summary>
        public bool DownloadRemitsFromOptin(string username, string password, string url, bool settingsOK,
                                                out List<string> paymentFileNames)
        {
            paymentFileNames = new List<string>();

            WebserviceSettings settings = new WebserviceSettings();
            settings.Username = username;
            settings.Password = password;
            settings.URL = url;
            settings.SettingsOK = settingsOK;

            if (!settings.SettingsOK) {
                return (false);
            }

            AccountBalancingClient client = Optin(settings);
            bool result;
            try {
                Credentials credentials = new Credentials
                {
                    Name = settings.Username,
                    Password = settings.Password
                };

                Parameters param = new Parameters {Credentials = credentials};

                AccountBalancingResponse accountBalancingResponse = client.FetchAccountBalancing(param);
                // The whole response is saved before Success is checked, so failed responses are
                // kept as well.
                XMLSaveHelper.SaveToXML("FrontPayment_OCR", accountBalancingResponse);
                if (accountBalancingResponse.Success) {
                    paymentFileNames = this.GetOCRFilesFromPaymentRecords(accountBalancingResponse,
                                                                          settings.Username.ToString());
                } else {
                    this.LogInfo("DownloadRemitsFromOptin info: " + accountBalancingResponse.ErrorId + " " +
                            accountBalancingResponse.ErrorMessage);
                }
                result = (true);
            } catch (Exception ex) {
                this.LogError("DownloadRemitsFromOptin error: " + ex.Message);
                result = (false);
            } finally {
                if (client != null) {
                    client.Close();
                }
            }
            return result;
        }

        /// <summary>
        /// Checks the three fields rather than SettingsOK, so blank or whitespace-only values count
        /// as missing; lookup errors are not logged here.
        /// </summary>
        public bool HasCompleteWebserviceSettings(int businessID)
        {
            var settings = this.GetWebserviceSettings(businessID, false);
            if (string.IsNullOrWhiteSpace(settings.URL) ||
                string.IsNullOrWhiteSpace(settings.Username) ||
                string.IsNullOrWhiteSpace(settings.Password)) {
                return false;
            }
            return true;
        }

        public bool IsOptinEnabledInBELSAVEL(int businessId)
        {
            string qi = "SELECT IsGranted FROM BusinessAPIPermission WHERE Permission = 'Optin' AND IsGranted = 1 AND Actor_id = @ActorId";
            
            List<SqlParameter> slqParams = new List<SqlParameter>();
            slqParams.Add(new SqlParameter("@ActorId", businessId));
            DataSet ds = DatabaseFactory.ExecuteDataSet(qi, null, slqParams, null, 30, CommandType.Text);

            int count = ds.Tables[0].Rows.Count;
            // Exactly one matching row is required; zero rows, or more than one, return false.
            return (count == 1);
        }

        public bool IsOptinEnabledInBELSAVELForAll()
        {
            string qi = "SELECT COUNT(IsGranted) FROM BusinessAPIPermission WHERE Permission = 'Optin' AND IsGranted = 1 ";
            // True when any business has the permission granted.
            int count = DatabaseFactory.ExecuteScalarNoTrans(qi, null);
            return (count > 0);
        }

        #endregion

        /// <summary>
        /// As a struct, the settings are copied on each assignment and each return.
        /// </summary>
        private struct WebserviceSettings
        {
            public string Username;
            public string Password;
            public string URL;
            public bool SettingsOK;
        }
    }
}
