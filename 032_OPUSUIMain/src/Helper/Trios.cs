/*
 * Opens a patient in a desktop application through its REST web service on port 5484 of the given
 * host, using basic authentication. StartTrios stores the patient data in fields that every
 * request reads, so it has to run before the private requests. It finds this machine's client id
 * in the server's client list, then creates, selects, updates and reselects the patient. When the
 * list has no entry for this machine, the given command is started instead.
 */
using RestSharp;
using RestSharp.Authenticators;
using RestSharp.Serializers;
using System;
using System.Diagnostics;
using System.Net;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;
using System.Xml;
using OPUS.UI.General;
using System.Windows.Forms;

namespace OPUS.UI.Main.Helper
{
    public class Trios
    {
        private string _hostName;
        private string _username;
        private string _password;
        private string _firstName;
        private string _lastName;
        private int _patientId;
        private int _actorId;
        private DateTime _birthDate;
        private string _opusVersion;

        /// <summary>
        /// Returns false only when the client list cannot be fetched or an exception is thrown; a
        /// failed create still returns true after an information message.
        /// </summary>
        public bool StartTrios(string command, string hostName, string username, string password, string firstName, string lastName, int patientId, DateTime birthDate, int actorId)
        {
            try
            {
                _hostName = hostName;
                _username = username;
                _password = password;
                _firstName = firstName;
                _lastName = lastName;
                _patientId = patientId;
                _actorId = actorId;
                _birthDate = birthDate;
                // Sent as the User-Agent of every request, in the form
                // "ProductName.pms/ProductVersion".
                _opusVersion = string.Format("{0}.pms/{1}", Application.ProductName.ToString(), Application.ProductVersion.ToString());

                // The callback is installed before the first HTTPS request so that it applies to
                // all of them.
                SetCertificatePolicy();
                Guid? thisClientId = GetThisClientIdFromServer();
                // A null id means the client list request did not return 200 OK.
                if (thisClientId != null && thisClientId.HasValue)
                {
                    if (thisClientId.Value != Guid.Empty)
                    {
                        // Selection and update follow only when the create is answered with 202
                        // Accepted; a second select follows only when the update is also accepted.
                        if (CreatePatient((Guid)thisClientId))
                        {
                            SelectPatient((Guid)thisClientId);
                            if (UpdatePatient((Guid)thisClientId))
                            {
                                SelectPatient((Guid)thisClientId);
                            }
                        }
                        else
                        {
                            UserMessage.ShowInformation("Unable to open this patient in 3Shape Dental Desktop.");
                        }
                        return true;
                    }
                    else
                    {
                        // An empty Guid means the list was read but no entry named this machine.
                        if (!string.IsNullOrEmpty(command))
                        {
                            Process.Start(command);
                        }
                        else
                        {
                            UserMessage.ShowInformation("3Shape Dental Desktop is not running on this computer.");
                        }
                        return true;
                    }
                }
                else
                {
                    return false;
                }
            }
            catch
            {
                return false;
            }
        }

        private void SetCertificatePolicy()
        {
            // ServicePointManager's callback is process-wide, so from here on it governs every
            // HTTPS connection the application makes; it accepts a certificate only when there are
            // no policy errors.
            ServicePointManager.ServerCertificateValidationCallback = new RemoteCertificateValidationCallback(AcceptTriosHostCertificate);
        }

        private bool AcceptTriosHostCertificate(object sender, X509Certificate certification, X509Chain chain, SslPolicyErrors sslPolicyErrors)
        {
            if (sslPolicyErrors == SslPolicyErrors.None)
            {
                return true;
            }

            return false;
        }

        private bool CreatePatient(Guid clientId)
        {
            var client = GetRestClient();

            // For a GET request RestSharp sends these parameters in the query string.
            var request = new RestRequest("/CreatePatient?", Method.GET);
            request.UseDefaultCredentials = true;

            request.AddHeader("Content-Type", "text/xml");
            request.AddHeader("User-Agent", _opusVersion);

            request.AddParameter("FirstName", _firstName);
            request.AddParameter("LastName", _lastName);
            request.AddParameter("DateOfBirth", _birthDate.ToString("yyyy-MM-dd"));
            request.AddParameter("PatientId", _patientId);
            request.AddParameter("IntegrationId", _actorId);
            request.AddParameter("ClientId", clientId.ToString());
            request.AddParameter("MergePatient", true);

            IRestResponse response = client.Execute(request);

            // Only 202 Accepted counts as success; any other status, 200 OK included, is treated
            // as failure.
            return response.StatusCode == HttpStatusCode.Accepted;
        }

        private bool SelectPatient(Guid clientId)
        {
            var client = GetRestClient();

            var request = new RestRequest("/SelectPatient?", Method.GET);
            request.UseDefaultCredentials = true;

            request.AddHeader("Content-Type", "text/xml");
            request.AddHeader("User-Agent", _opusVersion);

            request.AddParameter("IntegrationId", _actorId);
            request.AddParameter("ClientId", clientId.ToString());

            IRestResponse response = client.Execute(request);

            return response.StatusCode == HttpStatusCode.Accepted;
        }

        private bool UpdatePatient(Guid clientId)
        {
            var client = GetRestClient();

            var request = new RestRequest("/UpdatePatient?", Method.GET);
            request.UseDefaultCredentials = true;

            request.AddHeader("Content-Type", "text/xml");
            request.AddHeader("User-Agent", _opusVersion);

            request.AddParameter("FirstName", _firstName);
            request.AddParameter("LastName", _lastName);
            request.AddParameter("DateOfBirth", _birthDate.ToString("yyyy-MM-dd"));
            request.AddParameter("PatientId", _patientId);
            request.AddParameter("IntegrationId", _actorId);
            request.AddParameter("ClientId", clientId.ToString());

            IRestResponse response = client.Execute(request);

            return response.StatusCode == HttpStatusCode.Accepted;
        }

        private RestClient GetRestClient()
        {
            // A new client per request, built from the host and credentials stored by StartTrios.
            var client = new RestClient("https://" + _hostName + ":5484/DentalDesktop/WebService/");
            client.Authenticator = new HttpBasicAuthenticator(_username, _password);
            return client;
        }

        private bool GetClientList(out string clientListXml)
        {
            var client = GetRestClient();

            var request = new RestRequest("/GetAvailableClientList", Method.GET);
            request.UseDefaultCredentials = true;

            request.AddHeader("Content-Type", "text/xml");
            request.AddHeader("User-Agent", _opusVersion);

            IRestResponse response = client.Execute(request);

            // The body is handed back even on failure, but the caller parses it only after a 200
            // OK.
            clientListXml = response.Content;

            return response.StatusCode == HttpStatusCode.OK;
        }

        private Guid? GetThisClientIdFromServer()
        {
            string clientListXml = "";

            if (GetClientList(out clientListXml))
            {
                XmlDocument doc = new XmlDocument();
                // With no resolver, loading the XML fetches no external entities or DTDs.
                doc.XmlResolver = null;
                doc.LoadXml(clientListXml);
                // Each ClientInfo under the root must have Hostname and ClientId children; the
                // first whose Hostname exactly equals this machine's name wins. A missing child or
                // a malformed id throws, and StartTrios then returns false.
                foreach (XmlNode clientNode in doc.DocumentElement.SelectNodes("ClientInfo"))
                {
                    if (clientNode.SelectNodes("Hostname")[0].InnerXml == Environment.MachineName)
                    {
                        return Guid.Parse(clientNode.SelectNodes("ClientId")[0].InnerXml);
                    }
                }

                return Guid.Empty;
            }
            else
            {
                return null;
            }
        }
    }
}
