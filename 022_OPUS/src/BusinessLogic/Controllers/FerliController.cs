/*
 * Looks up a person's name and base data, or their family, from a SOAP web service, using a URL
 * and password stored per business in RegExternalService. Both public lookups follow the same
 * path: set the SSL protocol, build a transport-secured binding, load the settings through
 * GetRegSettings, then open the client, make one call and close it. GetRegSettings writes
 * _password and _url, and the lookups read them, so it has to run before the client is created.
 * Failures are shown in a message box and the lookup returns null.
 */
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.FerliWebService;
using OPUS.BusinessLogic.Helpers;
using System;
using System.Data;
using System.ServiceModel;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Controllers
{
    public class FerliController
    {

        /// <summary>
        /// Filled by GetRegSettings and read by both lookups; they live on the instance, so they
        /// persist between calls on the same controller.
        /// </summary>
        private string _password;
        private string _url;

        public FerliController()
        {

        }

        public XML_Nafn_GrunnB GetNafn_GrunnB(string ssn, int businessID)
        {
            try
            {
                XML_Nafn_GrunnB nameInfo = null;
                // Runs before the client is built, so the TLS setting is already in place when the
                // connection opens.
                DotNetVersionHelper.SetSSLProtocolVersion();

                var binding = new BasicHttpBinding();
                binding.Name = "BasicHttpBinding_IAddData";
                // Transport security makes WCF use HTTPS, so the stored URL has to be an https
                // address.
                binding.Security.Mode = BasicHttpSecurityMode.Transport;

                // When the settings are missing, a message has already been shown, and the method
                // returns null without calling the service.
                if (GetRegSettings(businessID))
                {
                    var endpointAddress = new EndpointAddress(new Uri(_url));
                    var tjodarsynXMLSoapClient = new TjodarsynXMLSoapClient(binding, endpointAddress);
                    tjodarsynXMLSoapClient.Open();
                    nameInfo = tjodarsynXMLSoapClient.GetNafn_GrunnB(ssn, _password);
                    // The client is closed only after a successful call; if the call throws,
                    // control goes straight to the catch block.
                    tjodarsynXMLSoapClient.Close();
                }

                return nameInfo;
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(@"Exception in GetNafn_GrunnB: " + ex.Message, @"Error", System.Windows.Forms.MessageBoxButtons.OK);
            }
            
            // Reached only after an exception, so callers get null both for a failure and for
            // missing settings.
            return null;
        }

        public XML_FJOLSK GetFjolskyldu(string ssn, int businessID)
        {
            try
            {
                XML_FJOLSK family = null;
                DotNetVersionHelper.SetSSLProtocolVersion();

                var binding = new BasicHttpBinding();
                binding.Name = "BasicHttpBinding_IAddData";
                binding.Security.Mode = BasicHttpSecurityMode.Transport;

                if (GetRegSettings(businessID))
                {
                    var endpointAddress = new EndpointAddress(new Uri(_url));
                    var tjodarsynXmlSoapClient = new TjodarsynXMLSoapClient(binding, endpointAddress);
                    tjodarsynXmlSoapClient.Open();
                    family = tjodarsynXmlSoapClient.GetFjolskyldu(ssn, _password);
                    tjodarsynXmlSoapClient.Close();
                }

                return family;
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(@"Exception in GetFjolskyldu: " + ex.Message, @"Error", System.Windows.Forms.MessageBoxButtons.OK);
            }
            
            return null;
        }

        /// <summary>
        /// Returns true only when both a password and a URL are non-blank after the query. Every
        /// failure path shows its own message box, so callers only need to check the result.
        /// </summary>
        private bool GetRegSettings(int businessID)
        {
            try
            {
                string query = "SELECT * FROM RegExternalService"
                    + " WHERE ExternalService_GUID = '3A37F60C-90E0-44A9-BE02-1B085FB69C3C' AND Business_ID = @BusinessID";
                var parameters = new System.Collections.Generic.List<System.Data.SqlClient.SqlParameter> { new System.Data.SqlClient.SqlParameter("@BusinessID", businessID) };
                var tDs = DatabaseFactory.ExecuteDataSet(query, null, parameters);

                // If several rows match, the loop overwrites the values each time, so the last
                // row's password and URL are used.
                if (tDs.Tables[0].Rows.Count > 0)
                {
                    foreach (DataRow r in tDs.Tables[0].Rows)
                    {
                        _password = r["Password"].ToString();
                        _url = r["URL"].ToString();
                    }
                }

                // Also covers the no-row case, and values that are present but empty or only
                // whitespace.
                if (String.IsNullOrWhiteSpace(_password) || string.IsNullOrWhiteSpace(_url))
                {
                    System.Windows.Forms.MessageBox.Show(Resources.FerliController_PasswordOrUrlIsMissing,
                        "Error", System.Windows.Forms.MessageBoxButtons.OK);
                    return false;
                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(Resources.FerliController_ErrorCheckingExternalData + ex.Message,
                    "Error", System.Windows.Forms.MessageBoxButtons.OK);
                return false;
            }

            return true;
        }
    }
}
