/*
 * Fetches a payment terminal's sales locations over HTTPS from the device's IP address and maps
 * the JSON reply onto typed objects. GetSalesLocations blocks on DeviceInformationAsync, which
 * logs the URL and sends a GET carrying the integration key header. For the duration of that send,
 * the process-wide ServicePointManager certificate callback is swapped out and the saved one is
 * restored in a finally block. SetCertificatePolicy and ResetCertificatePolicy share the
 * saved-callback field, so they must run as a pair.
 */
using Newtonsoft.Json;
using OPUS.BusinessLogic.Const;
using OPUS.BusinessLogic.Helpers;
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.PayTerminals
{
    public class WorldlineDeviceInfoResponse
    {
        /// <summary>
        /// The JSON "salesLocations" array is mapped onto the property named Users.
        /// </summary>
        [JsonProperty("salesLocations")]
        public ICollection<SaleLocation> Users { get; set; }
    }

    public class SaleLocation
    {
        [JsonProperty("id")]
        public string Id { get; set; }

        [JsonProperty("name")]
        public string Name { get; set; }

        [JsonProperty("batchNumber")]
        public string BatchNumber { get; set; }
    }


    public class WorldlineHelper
    {
        private RemoteCertificateValidationCallback _originalRemoteCertificateValidationCallback;

        public WorldlineDeviceInfoResponse GetSalesLocations(string ip)
        {            
            // Task.Run lets the async send continue without the caller's synchronization context,
            // so blocking on Result here does not wait on a context it occupies.
            HttpResponseMessage message = System.Threading.Tasks.Task.Run(async () =>
            {
                return await this.DeviceInformationAsync(ip);
            }).Result;

            string data = message.Content.ReadAsStringAsync().Result;

            object parsedJson = JsonConvert.DeserializeObject(data);
            // The untyped parse yields a token whose ToString prints indented JSON for the log;
            // the returned object comes from a second parse of the same string.
            string jsonToPretty = parsedJson.ToString();
            WorldlineLogger.LogToFileResponse(jsonToPretty);
            
            return JsonConvert.DeserializeObject<WorldlineDeviceInfoResponse>(data);
        }

        private async System.Threading.Tasks.Task<HttpResponseMessage> DeviceInformationAsync(string ip)
        {
            var url = "https://" + ip + "/api/v1/DeviceInformation";

            //Logger
            WorldlineLogger.LogToFileRequest(url, "");       

            HttpClient client = new HttpClient();
            client.DefaultRequestHeaders.Add("Integration-Key", Worldline.IntegrationKey);

            //url                
            HttpRequestMessage message = new HttpRequestMessage(HttpMethod.Get, url);

            //Certificate
            SetCertificatePolicy();

            try
            {
                HttpResponseMessage response = await client.SendAsync(message);

                return response;
            }
            finally
            {
                ResetCertificatePolicy();
            }
        }

        private void SetCertificatePolicy()
        {
            // Keeps the current global callback so ResetCertificatePolicy can put it back.
            _originalRemoteCertificateValidationCallback = System.Net.ServicePointManager.ServerCertificateValidationCallback;
            System.Net.ServicePointManager.ServerCertificateValidationCallback = AcceptWorldlineCertificate;
        }

        private void ResetCertificatePolicy()
        {
            System.Net.ServicePointManager.ServerCertificateValidationCallback = _originalRemoteCertificateValidationCallback;
        }
        private bool AcceptWorldlineCertificate(object sender, X509Certificate certificate, X509Chain chain, SslPolicyErrors sslPolicyErrors)
        {
            // A certificate is accepted only when both it and its chain are present and its
            // subject contains the configured subject text.
            return certificate != null && chain != null && certificate.Subject.Contains(Worldline.CertificateSubject);
        }        
    }
}
