/*
 * Sends a NexoMessage to a terminal as an HTTP POST of its XML and wraps the reply in a
 * NexoRequestResult. PostAsync hands the transport to MakeHttpRequest. It then reads the response
 * body only for a 200 or 202 status; any other status returns just the code.
 */
namespace QuaroLin
{
    using NLog;
    using System;
    using System.Net;
    using System.Net.Http;
    using System.Text;
    using System.Threading;
    using System.Threading.Tasks;
    using System.Diagnostics;

    internal class NexoRequestPoster
    {
        internal Logger logger;
        CancellationTokenSource tokenSource;
        private string url;

        public NexoRequestPoster()
        {
            logger = NLog.LogManager.GetCurrentClassLogger();
        }

        public virtual async Task<NexoRequestResult> PostAsync(string ip, NexoMessage message)
        {
            NexoRequestResult result;
            HttpResponseMessage msg = await MakeHttpRequest(ip, message);

            if ((msg.StatusCode != HttpStatusCode.OK) && (msg.StatusCode != HttpStatusCode.Accepted))
            {
                result = new NexoRequestResult
                {
                    StatusCode = msg.StatusCode,
                };
            }
            else {
                var content = await msg.Content.ReadAsStringAsync();
                result = new NexoRequestResult
                {
                    StatusCode = msg.StatusCode,
                    ResponseContent = content
                };
            }

            logger.Debug("From terminal: " + result.ResponseMsg.OuterXml());
            return result;
        }

        internal async Task<HttpResponseMessage> MakeHttpRequest(string ip, NexoMessage message)
        {
            // HttpClient.Timeout covers the whole send, so SendAsync throws TaskCanceledException
            // once fifteen minutes pass without a response.
            var requestMsgTimeout = new System.TimeSpan(0, 15, 0);

            HttpClient httpClient = new HttpClient();
            httpClient.Timeout = requestMsgTimeout;

            tokenSource = new CancellationTokenSource();
            // The ip argument must be an absolute URI that includes the scheme, because it becomes
            // the base against which the relative path from HttpRequestUri is resolved.
            httpClient.BaseAddress = new Uri(ip);
            httpClient.DefaultRequestHeaders.Add("Accept", "text/xml");
            var requestContentType = "text/xml";
            HttpRequestMessage requestMessage = new HttpRequestMessage(HttpMethod.Post, message.HttpRequestUri());
            // The body is the payload re-serialized by OuterXml, with a trailing newline added,
            // and it is sent as UTF-8 text/xml.
            requestMessage.Content = new StringContent(message.OuterXml() + "\n", Encoding.UTF8, requestContentType);
            // The seconds-and-milliseconds stamp appears in both the request and the response log
            // lines, so the two lines can be matched.
            var ss = System.DateTime.Now.ToString("ssfff");
            this.logger.Debug(String.Format("{0} To terminal : {1}{2} >>> {3}", ss, ip, message.HttpRequestUri(), message));
            HttpResponseMessage msg = await httpClient.SendAsync(requestMessage, tokenSource.Token);
            this.logger.Debug(String.Format("{0} Response: {1} ", ss, (int)msg.StatusCode));
            httpClient.Dispose();
            return msg;

        }
    }
}
