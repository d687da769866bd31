/*
 * Fetches JSON from this application's own HTTP endpoint. The relative path is resolved against
 * the Kestrel HTTP Url in App.Configuration, requested through the named CloudConnect client and
 * deserialized with Newtonsoft. Any failure, including a null deserialization result, is caught,
 * shown to the user in a message box, logged, and turned into default(T).
 */
using System;
using System.Net.Http;
using System.Threading.Tasks;
using System.Windows;
using Serilog;
using Microsoft.Extensions.Configuration;
using Newtonsoft.Json;
using Rallavik.Service.i18n;

namespace Rallavik.Service.Wpf.Services
{
    public class CloudConnectApiService
    {
        private readonly IHttpClientFactory _httpClientFactory;

        public CloudConnectApiService(IHttpClientFactory httpClientFactory)
        {
            _httpClientFactory = httpClientFactory;
        }

        public async Task<T> GetJsonAsync<T>(string subUrl)
        {
            try
            {
                var url = CreateUrl(subUrl);

                var client = _httpClientFactory.CreateClient("CloudConnect");
                var resultString = await client.GetStringAsync(url);

                var resultObject = JsonConvert.DeserializeObject<T>(resultString);
                if (resultObject == null)
                {
                    throw new Exception($"Invalid JSON, failed to serialize to object: {typeof(T)}");
                }
                return resultObject;
            }
            catch(Exception ex)
            {
                MessageBox.Show(CloudConnectUI.Msg_ServiceNotResponding);
                Log.Error($"Exception:{ex.Message}, {ex.StackTrace}");
            }

            return default(T);
        }

        private static Uri CreateUrl(string url)
        {
            return new Uri(
                new Uri(
                    App.Configuration.GetRequiredSection("Kestrel:Endpoints:Http")["Url"] ??
                    throw new ArgumentException("Can't load base url from config file")), url);
        }
    }
}
