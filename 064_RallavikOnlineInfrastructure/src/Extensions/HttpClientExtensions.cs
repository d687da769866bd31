/*
 * Adds PATCH sends to HttpClient, one with no body and one with a body serialized to JSON by
 * Newtonsoft.Json. Both build a new request message and return whatever response arrives,
 * including non-success status codes, since neither checks it.
 */
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;

namespace Rallavik.Online.Infrastructure.Extensions
{
    public static class HttpClientExtensions
    {

        /// <summary>
        /// The request has no content, so no content headers are sent.
        /// </summary>
        public static async Task<HttpResponseMessage> PatchAsync(this HttpClient client, string requestUri)
        {
            var request = new HttpRequestMessage(new HttpMethod("PATCH"), requestUri);

            var response = new HttpResponseMessage();
            try
            {
                // If the send is cancelled or times out, the exception is passed
                // on to the caller.
                response = await client.SendAsync(request);
            }
            catch (TaskCanceledException)
            {
                throw;
            }

            return response;
        }

        public static async Task<HttpResponseMessage> PatchJsonAsync<T>(this HttpClient client, string requestUri, T value)
        {
            var request = new HttpRequestMessage(new HttpMethod("PATCH"), requestUri);

            // A null value sends the PATCH with no body; otherwise the JSON uses JsonConvert's
            // default settings and goes out as UTF-8 with an application/json content type.
            if (value != null)
            {
                var patchingJson = JsonConvert.SerializeObject(value);
                request.Content = new StringContent(patchingJson, Encoding.UTF8, "application/json");
            }

            var response = new HttpResponseMessage();
            try
            {
                response = await client.SendAsync(request);
            }
            catch (TaskCanceledException)
            {
                throw;
            }

            return response;
        }
    }
}
