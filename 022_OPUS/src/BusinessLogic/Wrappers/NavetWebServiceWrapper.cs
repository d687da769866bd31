/*
 * Fetches person records from the Navet person-post service and parses them into an Announcement,
 * using a live, test or demo client chosen by ApplicationMode. It can also post a file over HTTPS
 * with a client certificate. Instance() hands out one wrapper, but the certificate and the service
 * clients are static, so all instances share them and they outlive Reset. Each lookup or upload
 * uses whatever certificate is stored at that moment. Lookup failures are logged and turn into a
 * null result instead of an exception.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.ServiceModel;
using System.Text;
using System.Web.Services.Protocols;
using Microsoft.Web.Services3;
using Rallavik.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.ServiceNavetNameSearchDemo;
using OPUS.BusinessLogic.ServiceNavetNameSearchLive;
using OPUS.BusinessLogic.ServiceNavetPersonPostLive;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Main.ExternalService;
using NaNamnsokningWSClient = OPUS.BusinessLogic.ServiceNavetNameSearchDemo.NaNamnsokningWSClient;
using NamnsokningInterfaceClient = OPUS.BusinessLogic.ServiceNavetNameSearchLive.NamnsokningInterfaceClient;
using PersonpostInterfaceClient = OPUS.BusinessLogic.ServiceNavetPersonPostLive.PersonpostInterfaceClient;
using NaPersonPostWSClient = OPUS.BusinessLogic.ServiceNavetPersonPostDemo.NaPersonPostWSClient;
using BestallningTYPE = OPUS.BusinessLogic.ServiceNavetPersonPostLive.BestallningTYPE;
using PersonpostRequestTYPE = OPUS.BusinessLogic.ServiceNavetPersonPostLive.PersonpostRequestTYPE;

namespace OPUS.BusinessLogic.Wrappers
{
    /// <summary>
    /// This singleton this class provides functionality to do different tasks in Navets webservice exchange system
    /// </summary>
    public class NavetWebServiceWrapper : ExternalService
    {
        /// <summary>
        /// Static state shared by every instance. Reset only replaces the instance, so the
        /// certificate and the cached clients stay in place.
        /// </summary>
        private static NavetWebServiceWrapper instance = null;
        private static X509Certificate2 certificate = null;
        private static NaDemoWSService proxyDemo;
        private static NaPersonPostWSClient proxyPersonPostDemo;
        private static NaNamnsokningWSClient proxyNameSearchDemo;
        private static PersonpostInterfaceClient proxyPersonPostLive;
        private static NamnsokningInterfaceClient proxyNameSearchLive;
        private static ServiceLogger<NavetWebServiceWrapper> _logger = new ServiceLogger<NavetWebServiceWrapper>();

        /// <summary>
        /// Creates the wrapper on the first call; after Reset, later calls return the replacement.
        /// </summary>
        public static NavetWebServiceWrapper Instance()
        {
            if (instance == null)
                instance = new NavetWebServiceWrapper();
            return instance;
        }

        private NavetWebServiceWrapper()
        {
        }

        /// <summary>
        /// Reset the service.
        /// </summary>
        public void Reset()
        {
            // Only the instance members start over here: ApplicationMode returns to its default
            // and OrderID to null. A caller still holding the old instance keeps its old settings.
            instance = new NavetWebServiceWrapper();
        }

        /// <summary>
        /// Fetch the certificate and store it locally.
        /// </summary>
        public void SetCertificate(int businessId)
        {
            // Reads the certificate through a new TandenFacade that uses the login of the shared
            // Facade.Connection controller.
            TandenFacade tf = new TandenFacade();
            tf.LoginInfo = Facade.Connection.LoginInfo;

            certificate = tf.GetTandenCertificate_V2(businessId);
        }

        /// <summary>
        /// Sets the certificate from a X509Certificate2 object
        /// </summary>
        /// <param name="certificateFromFile"></param>
        public void SetCertificate(X509Certificate2 certificateFromFile)
        {
            certificate = certificateFromFile;
        }
        public Mode ApplicationMode { get; set; }
        public string OrderID { get; set; }
        /// <summary>
        /// A null id gives "". With includeOrgNo false, the first space-separated part is dropped
        /// and the rest are joined without spaces, so "111 22 33" gives "2233" and an id without a
        /// space gives "".
        /// </summary>
        public string GetOrderID(bool includeOrgNo)
        {
            if (OrderID == null)
                return "";
            if (includeOrgNo)
                return OrderID;
            string[] splitorder = OrderID.Split(' ');
            string returnOrderID = "";
            for (int i = 1; i < splitorder.Length; i++)
                returnOrderID += splitorder[i].ToString();
            return returnOrderID.Trim();
        }
        public Announcement GetAnnouncementByPersonalNo(string personId, DataFormat dataFormPersonPost)
        {
            // Test mode always uses this fixed id and overrides any id already set. In the other
            // modes a null id becomes "", so the IndexOf call below can run.
            if (ApplicationMode == Mode.Test)
            {
                OrderID = "162021004748 00000079-FO01-0001";
            }
            else if (OrderID == null)
            {
                OrderID = "";
            }

            Announcement ans = null;
            if (dataFormPersonPost == DataFormat.String)
            {
                string data = "";
                try
                {
                    switch (this.ApplicationMode)
                    {
                        case Mode.Live:
                            // The certificate is set when the proxy holds a different one. If the
                            // proxy rejects the change, a fresh client is created below.
                            if (ProxyPersonPostInstance().ClientCredentials.ClientCertificate.Certificate != certificate)
                                try
                                {
                                    ProxyPersonPostInstance().ClientCredentials.ClientCertificate.Certificate = certificate;
                                }
                                catch (Exception e)
                                {
                                    // Dropping the client makes ProxyPersonPostInstance build a
                                    // new one for this assignment. An error on this second attempt
                                    // falls to the outer catch and yields null.
                                    proxyPersonPostLive = null;
                                    ProxyPersonPostInstance().ClientCredentials.ClientCertificate.Certificate = certificate;
                                    _logger.Error("Error while setting certificate. Reset service: ", e);
                                }

                            // Splits OrderID at its first space into OrgNr and BestallningsId:
                            // "111 22-33" gives "111" and "22-33", and "111 " gives "111" and "".
                            // Without a space, both are empty.
                            var bestallningstype = new BestallningTYPE();
                            int indexOfFirstSpace = OrderID.IndexOf(" ");
                            if (indexOfFirstSpace == -1)
                            {
                                bestallningstype.OrgNr = "";
                                bestallningstype.BestallningsId = "";
                            }
                            else
                            {
                                bestallningstype.OrgNr = OrderID.Substring(0, indexOfFirstSpace).Trim();
                                bestallningstype.BestallningsId = OrderID.Substring(Math.Min(indexOfFirstSpace + 1, OrderID.Length)).Trim();
                            }

                            var input = new PersonpostRequestTYPE();
                            input.PersonId = personId;
                            input.Bestallning = bestallningstype;

                            // The live client takes a request object. The test client below
                            // instead receives the whole OrderID unsplit together with the
                            // personal number.
                            data = ProxyPersonPostInstance().getData(input);
                            break;

                        case Mode.Test:
                            // The test client gets the certificate only while it has none, so a
                            // later SetCertificate does not replace the certificate of a test
                            // client that is already configured.
                            if (TestProxyPersonPostInstance().ClientCredentials.ClientCertificate.Certificate == null)
                                try
                                {
                                    TestProxyPersonPostInstance().ClientCredentials.ClientCertificate.Certificate = certificate;
                                }
                                catch (Exception e)
                                {
                                    proxyPersonPostDemo = null;
                                    TestProxyPersonPostInstance().ClientCredentials.ClientCertificate.Certificate = certificate;
                                    _logger.Error("Error while setting certificate. Reset service: ", e);
                                }
                            data = TestProxyPersonPostInstance().getData(OrderID, personId);
                            break;

                        // Demo mode returns at once with fixed names and the date string from the
                        // demo service, skipping the line parsing below. The certificate is added
                        // only while the demo client holds none.
                        case Mode.Demo:
                            ans = new Announcement();
                            ans.FirstName = "Test";
                            ans.LastName = "Testsson";

                            if (DemoProxyInstance().ClientCertificates.Count == 0)
                                DemoProxyInstance().ClientCertificates.Add(certificate);
                            ans.AnnouncmentDateString = DemoProxyInstance().getDatum(personId);
                            return ans;
                    }

                    // Each line of the response is handed to
                    // AnnouncementController.ParseNavetLine, which fills the same Announcement. An
                    // empty response yields an Announcement that keeps only its defaults.
                    ans = new Announcement();
                    StringReader strReader = new StringReader(data);
                    string line;
                    while ((line = strReader.ReadLine()) != null)
                    {
                        AnnouncementController.ParseNavetLine(ans, line);
                    }

                    // When Reason reports a person who does not exist, the address fields are
                    // blanked to empty strings.
                    if (ans.Reason == (int)NavetErrorLevel.PersonNotExist)
                    {
                        ans.Address1 = "";
                        ans.Address2 = "";
                        ans.PostalCode = "";
                        ans.City = "";
                    }
                }
                catch (SoapException e)
                {
                    // SOAP faults, WCF faults and any other error all end as a logged message and
                    // a null result, so callers must check for null.
                    _logger.Error("Error in Navet Web Service: ", e);
                    ans = null;
                }
                catch (FaultException e)
                {
                    _logger.Error("Navet webservice reported an error: " + e.Message + " .Personal number searched for was: " + personId);
                    ans = null;
                }
                catch (Exception e)
                {
                    _logger.Error("Unexpected error: ", e);
                    ans = null;
                }
            }

            if (dataFormPersonPost == DataFormat.Xml)
            {
                throw new NotImplementedException();
            }

            return ans;
        }

        /// <summary>
        /// Each client is created on first use and kept in a static field. Setting a field to null
        /// makes the next call build a fresh client.
        /// </summary>
        private static NaDemoWSService DemoProxyInstance()
        {
            if (proxyDemo == null)
            {
                proxyDemo = new NaDemoWSService();
            }
            return proxyDemo;
        }
        private static NaPersonPostWSClient TestProxyPersonPostInstance()
        {
            if (proxyPersonPostDemo == null)
            {
                proxyPersonPostDemo = new NaPersonPostWSClient();
            }
            return proxyPersonPostDemo;
        }

        private static NaNamnsokningWSClient TestProxyNameSearchInstance()
        {
            if (proxyNameSearchDemo == null)
            {
                proxyNameSearchDemo = new NaNamnsokningWSClient();
            }
            return proxyNameSearchDemo;
        }

        private static PersonpostInterfaceClient ProxyPersonPostInstance()
        {
            if (proxyPersonPostLive == null)
            {
                proxyPersonPostLive = new PersonpostInterfaceClient();
            }
            return proxyPersonPostLive;
        }

        private static NamnsokningInterfaceClient ProxyNameSearchInstance()
        {
            if (proxyNameSearchLive == null)
            {
                proxyNameSearchLive = new NamnsokningInterfaceClient();
            }
            return proxyNameSearchLive;
        }

        public List<Announcement> SearchAnnouncments(SearchCritera searchCriterias, string[] searchValues, DataFormat dataFormPersonPost)
        {
            List<Announcement> ans = new List<Announcement>();
            if (dataFormPersonPost == DataFormat.String)
            {
                throw new NotImplementedException();
            }
            if (dataFormPersonPost == DataFormat.Xml)
            {
                throw new NotImplementedException();
            }

            return ans;
        }

        #region Outfile to Navet

        /// <summary>
        /// Encodes the text as ASCII, so any character outside ASCII is sent as '?', and posts it
        /// with the stored client certificate attached.
        /// </summary>
        public void SendInFileToNavet(string inFile)
        {
            try
            {
                string OrgNrBestallIdFO01FOAD = "ORDER-ID-PLACEHOLDER";

                // send http post

                // encode the string to byte array

                byte[] data = new ASCIIEncoding().GetBytes(inFile);

                // create HttpWebRequest instance 
                HttpWebRequest req = (HttpWebRequest)WebRequest.Create(string.Format(@"https://shs.skatteverket.se/et/et_web/auto/{0}/", OrgNrBestallIdFO01FOAD));

                // attach client certificate
                req.ClientCertificates.Add(certificate);

                req.Method = "POST";
                req.ContentType = "application/x-www-form-urlencoded";
                // HttpWebRequest needs ContentLength before the request stream is opened, and it
                // must equal the number of bytes written.
                req.ContentLength = data.Length;

                // The response is fetched and closed so the connection is released. Its body is
                // not read.
                using (Stream stream = req.GetRequestStream())
                {
                    // write data
                    stream.Write(data, 0, data.Length);

                    stream.Close();
                }
                using (WebResponse resp = req.GetResponse())
                {
                }
            }
            catch (WebException webex)
            {
                // GetResponse raises WebException for HTTP error statuses. It is rethrown as a
                // plain Exception that carries only the message, so the status and response do not
                // reach the caller.
                throw new Exception(webex.Message);
            }
        }

        #endregion

        #region Implementation of TervService

        /// <summary>
        /// Overrides the ExternalService name with a fixed display name.
        /// </summary>
        public override string Name
        {
            get { return "Navet Web Service"; }
        }
        #endregion
    }
}
