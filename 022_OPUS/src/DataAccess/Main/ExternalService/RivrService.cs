/*
 * Sends orders to a remote HTTP API and fetches the next unread settlement file from it, exposing
 * both as blocking calls. Each public method runs an async pipeline that creates its own
 * HttpClient with the class timeout, checks a health endpoint, gets a bearer token from the
 * authorization URL, and then makes the real request on that same client. A failed health check or
 * token request returns a preset failure response (ErrorId 400 with the generic message). An
 * exception in the final request is caught and reported as ErrorId 400 with the exception text.
 * The constructor sets the process-wide ServicePointManager security protocol, so it affects every
 * later connection in the process.
 */
using System;
using System.Net.Http;
using System.Text;
using System.Net.Http.Headers;
using System.Threading.Tasks;
using Newtonsoft.Json;
using OPUS.BusinessLogic.Entities;
using System.Net;

namespace OPUS.DataAccess.Main.ExternalService
{
    public class RivrService
    {
        private readonly Guid _clientID = new Guid("00000000-0000-0000-0000-000000000000");
        /// <summary>
        /// Timeout in seconds for each HttpClient created by the pipelines, so 120 allows two
        /// minutes per request.
        /// </summary>
        private double _timeout = 120;
        /// <summary>
        /// Message put in the preset failure response when the health or token step fails.
        /// </summary>
        private string _errorMessage = "Det gick inte att kommunicera med Rivr.";

        #region Json classes
        /// <summary>
        /// Required.Always makes deserialization throw if access_token is absent, and
        /// GetClientTokenAsync's catch turns that into null.
        /// </summary>
        private class ConnectToken
        {
            [JsonProperty("access_token", Required = Required.Always, NullValueHandling = NullValueHandling.Ignore)]
            public string AccessToken { get; set; }
        }

        /// <summary>
        /// Status is compared as the string "200", not as a number.
        /// </summary>
        private class HealthResponse
        {
            public string Status { get; set; }
        }

        private class OrderResponse
        {
            /// <summary>
            /// CreateOrderAsync treats only a value of 1 as success.
            /// </summary>
            public int Status { get; set; }
        }

        #endregion

        #region Constructors
        //Set the securityProtocol. Needed to be able to use https towards Nets server. If not set you will get an exception.
        public RivrService() => ServicePointManager.SecurityProtocol = (SecurityProtocolType)(0xc0 | 0x300 | 0xc00);
        #endregion

        #region Send request

        /// <summary>
        /// Runs the async pipeline on a thread-pool thread and blocks until it finishes; exceptions
        /// the pipeline does not catch surface through Result wrapped in an AggregateException.
        /// </summary>
        public RivCreateOrderResponse CreateOrder(RivrWebserviceSettings settings, object order)
        {
            //Create Task so we can use async inside this non async function.
            return Task.Run(()=> RivCreateOrderAsync(settings, order)).Result;
        }

        public RivOcrResponse ReadFile(RivrWebserviceSettings settings)
        {
            //Create Task so we can use async inside this non async function.
            return Task.Run(()=> RivReadFileAsync(settings)).Result;
        }


        /// <summary>
        /// A non-OK HTTP status falls through to true. Only an OK reply whose body Status is not
        /// "200", or any exception, gives false; a body of JSON null deserializes to null, and the
        /// .Status access throws, which also ends here as false.
        /// </summary>
        private async Task<bool> CheckHealthAsync(RivrWebserviceSettings settings, HttpClient client)
        {
            try
            {
                var healthResponse = await client.GetAsync(settings.ApiURL + "health");


                if (healthResponse == null) return false;
                if (healthResponse.StatusCode == HttpStatusCode.OK)
                {
                    var result = await healthResponse.Content.ReadAsStringAsync();
                    var status = JsonConvert.DeserializeObject<HealthResponse>(result).Status;
                    if (status != "200") return false;
                }
                return true;
            }
            catch
            {
                return false;
            }
        }

        private async Task<string> GetClientTokenAsync(RivrWebserviceSettings settings, HttpClient client)
        {
            try
            {
                // The anonymous object's property names are serialized as written, mixing
                // snake_case and PascalCase keys.
                HttpContent requestBody = CreateContent(JsonConvert.SerializeObject(new {grant_type = "merchant_credentials", ClientID = _clientID, ClientSecret = settings.ClientSecret, merchant_id = settings.MerchantID, MerchantSecret = settings.MerchantSecret}));

                var tokenresponse = await client.PostAsync(settings.AuthorizationURL + "connect/token", requestBody);

                if (tokenresponse == null) return null;
                // Any status other than 200, including other 2xx codes, yields null, and the
                // caller then returns its preset failure.
                if (tokenresponse.StatusCode != HttpStatusCode.OK) return null;

                var result = await tokenresponse.Content.ReadAsStringAsync();
                return JsonConvert.DeserializeObject<ConnectToken>(result).AccessToken;
            }
            catch
            {
                return null;
            }
        }

        private async Task<RivCreateOrderResponse> CreateOrderAsync(RivrWebserviceSettings settings, HttpClient client, object order, string accessToken)
        {
            var response = new RivCreateOrderResponse();
            try
            {

                HttpContent requestBody = CreateContent(JsonConvert.SerializeObject(order, new JsonSerializerSettings() {Formatting = Formatting.Indented}));
                // Reads the id through reflection from a public property named exactly "id". If
                // there is none, GetProperty returns null, and the resulting exception is caught
                // below as ErrorId 400.
                var orderid = order.GetType().GetProperty("id").GetValue(order, null).ToString();
                
                // Set on the client instance, so it applies to every later request on this client.
                // The token request ran before this line, so it carried no auth header.
                client.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", accessToken);
                
                var apiResponse = await client.PutAsync(settings.ApiURL + "orders/" + orderid, requestBody);

                // Only 201 Created is parsed. Any other status returns the fresh response without
                // setting any of its fields.
                if (apiResponse != null && apiResponse.StatusCode == HttpStatusCode.Created)
                {
                    var result = await apiResponse.Content.ReadAsStringAsync();
                    var createOrderResponse = JsonConvert.DeserializeObject<OrderResponse>(result);
                    response.Success = createOrderResponse.Status == 1;
                }
            }
            catch (Exception ex)
            {
                response.ErrorId = 400;
                response.ErrorMessage = ex.Message;
                response.Success = false;
            }
            return response;
        }

        private async Task<RivOcrResponse> ReadFileAsync(RivrWebserviceSettings settings, HttpClient client, string accessToken)
        {
            var response = new RivOcrResponse();
            try
            {
                client.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", accessToken);

                // The body is read before the status check, so an error reply's body is still read
                // here even though it is not used.
                var apiResponse = await client.GetAsync(settings.ApiURL + "order-settlements/next-unread?format=Nets");
                var filecontent = await apiResponse.Content.ReadAsStringAsync();

                if (apiResponse != null && apiResponse.StatusCode == HttpStatusCode.OK)
                {
                    // An OK reply with an empty body gives error 7001 and leaves Success unset.
                    if (string.IsNullOrEmpty(filecontent))
                    {
                        response.ErrorId = 7001;
                        response.ErrorMessage = "OCR file saknas";
                    }
                    else
                    {
                        response.ErrorId = 0;
                        response.ErrorMessage = "";
                        response.Success = true;
                        response.PaymentRecords = filecontent;
                    }
                }
            }
            catch (Exception ex)
            {
                response.ErrorId = 400;
                response.ErrorMessage = ex.Message;
                response.Success = false;
            }
            return response;
        }

        private async Task<RivCreateOrderResponse> RivCreateOrderAsync(RivrWebserviceSettings settings, object order)
        {
            // These defaults are returned only when the health or token step fails.
            // CreateOrderAsync builds its own response, so they do not carry over into it.
            var response = new RivCreateOrderResponse();

            //Set default response value in case of failure.
            response.ErrorId = 400;
            response.ErrorMessage = _errorMessage;
            response.Success = false;

            HttpClient client = new HttpClient();
            client.Timeout = TimeSpan.FromSeconds(_timeout);

            // The order is fixed. The health check comes first, then the token, then the request,
            // because the token becomes the request's bearer header.
            if (!await CheckHealthAsync(settings, client)) return response;

            var accessToken = await GetClientTokenAsync(settings, client);
            if (string.IsNullOrEmpty(accessToken)) return response;

            return await CreateOrderAsync(settings, client, order, accessToken);
        }

        private async Task<RivOcrResponse> RivReadFileAsync(RivrWebserviceSettings settings)
        {
            var response = new RivOcrResponse();

            //Set default response value in case of failure.
            response.ErrorId = 400;
            response.ErrorMessage = _errorMessage;
            response.Success = false;

            HttpClient client = new HttpClient();
            client.Timeout = TimeSpan.FromSeconds(_timeout);

            // Same sequence as the order pipeline, with the same preset failure returned on an
            // early exit.
            if (!await CheckHealthAsync(settings, client)) return response;

            var accessToken = await GetClientTokenAsync(settings, client);
            if (string.IsNullOrEmpty(accessToken)) return response;

            return await ReadFileAsync(settings, client, accessToken);
        }

        /// <summary>
        /// Every request body is sent as UTF-8 JSON with the application/json media type.
        /// </summary>
        private static HttpContent CreateContent(string data) => new StringContent(data, Encoding.UTF8, "application/json");

        #endregion
    }
}
