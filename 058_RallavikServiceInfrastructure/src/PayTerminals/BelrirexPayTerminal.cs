/*
 * Runs payments, refunds, reconciliation and device queries against a Belrirex terminal over HTTP.
 * Each request is built from a configured URL template filled with the terminal IP and carries the
 * integration key header. Each response is then turned into a JSON string or a CoreException. A
 * payment first reads the latest stored payment, then posts the new payment or refund under a
 * fresh operation id. It then polls that operation's status through a named Polly pipeline until
 * the terminal stops answering 204, posting an abort for that id if polling fails. Settings must
 * be assigned before any call, because every request URL reads its IP address.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Http;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Microsoft.Extensions.Configuration;
using Newtonsoft.Json;
using Rallavik.Service.ApplicationServices.Features.Payment.Model;
using Rallavik.Service.ApplicationServices.Features.PayTerminals;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.i18n;
using Polly;
using Polly.Registry;
using Polly.Timeout;
using Serilog;

namespace Rallavik.Service.Infrastructure.PayTerminals
{
    public class BelrirexPayTerminal : IPayTerminalSettings, IPayTerminalConnection, IPayTerminalDevice
    {
        private readonly HttpClient _client;
        private readonly IConfigurationSection _applicationSettings;
        private readonly TimeSpan _terminalTimeout;
        private readonly ResiliencePipelineRegistry<string> _registry;
        /// <summary>
        /// Any failure here is logged and rethrown as the generic terminal CoreException. This
        /// includes a null client, so callers never see the ArgumentNullException itself.
        /// </summary>
        public BelrirexPayTerminal(HttpClient client, IConfiguration configuration, ResiliencePipelineRegistry<string> registry)
        {
            try
            {
                _registry = registry;
                _client = client ?? throw new ArgumentNullException(nameof(client));
                _applicationSettings = configuration.GetSection("Belrirex");
                // A missing HttpTimeout key yields zero milliseconds rather than an error, while a
                // value that cannot be converted to int throws and is reported as the generic
                // error.
                _terminalTimeout = TimeSpan.FromMilliseconds(configuration.GetValue<int>("PaymentTerminals:HttpTimeout"));
            }
            catch (Exception ex)
            {
                Log.Error(ex, "Invalid Belrirex configuration.");
                throw new CoreException(Terminals.PayTerminal_SomethingWentWrong);
            }
        }

        public PayTerminalSettings Settings { get; set; } = null!;

        public async Task<string> GetDetailedInformationAsync(CancellationToken token)
        {
            var request = TryCreateRequest(HttpMethod.Get, "DeviceInformation");
            // The body is read later in ParseResponseAsync, while the response is still
            // undisposed, so only the headers need to have arrived here.
            using var response = await _client.SendAsync(request, HttpCompletionOption.ResponseHeadersRead, token);

            return await ParseResponseAsync(response, token);
        }

        /// <summary>
        /// This integration cannot list terminals, so callers always get NotSupportedException.
        /// </summary>
        public Task<IEnumerable<string>> GetTerminals()
        {
            throw new NotSupportedException();
        }

        public async Task<string> ReconciliationAsync(CancellationToken token)
        {
            var request = TryCreateRequest(HttpMethod.Post, "Captures");
            var data = new
            {
                Force = false,
                OperationId = string.IsNullOrWhiteSpace(Settings.OperatorId) ? null : Settings.OperatorId
            };

            request.Content = new StringContent(JsonConvert.SerializeObject(data), Encoding.UTF8, "application/json");

            using var response = await _client.SendAsync(request, HttpCompletionOption.ResponseHeadersRead, token);

            return await ParseResponseAsync(response, token);
        }

        public async Task<string> PayAsync(decimal amount, TransactionTypeEnum transactionType,
            int initialTransactionId, CancellationToken token)
        {
            // The latest payment is fetched before the new one starts, so lastTransaction reflects
            // the terminal state before this operation.
            var latestRequest = TryCreateRequest(HttpMethod.Get, "Payments/latest");
            using var latestResult = await _client.SendAsync(latestRequest, HttpCompletionOption.ResponseHeadersRead, token);
            // Any non-200 answer becomes "{}", so a missing previous payment never fails the new
            // one.
            var latestResponse = await ParseLatestResponseAsync(latestResult, token);

            // Each payment and refund gets its own operation id, so status polling and abort
            // target only this transaction.
            var operationId = Guid.NewGuid();
            HttpRequestMessage request;
            // The chosen endpoint name is also the status path prefix, for example
            // "PaymentsAsync/{operationId}/status".
            var paymentType = "";
            switch (transactionType)
            {
                case TransactionTypeEnum.Payment:
                    paymentType = "PaymentsAsync";
                    request = TryCreateRequest(HttpMethod.Post, paymentType);
                    request.Content = CreateContent(BelrirexPaymentRequest.CreatePaymentAsync(amount, Settings.OperatorId, initialTransactionId, operationId));
                    break;
                case TransactionTypeEnum.Refund:
                    paymentType = "RefundsAsync";
                    request = TryCreateRequest(HttpMethod.Post, paymentType);
                    request.Content = CreateContent(BelrirexRefundRequest.CreateRefundAsync(amount, Settings.OperatorId, initialTransactionId, operationId));
                    break;
                default:
                    // This throws before any payment request is posted, although the
                    // latest-payment request has already been sent.
                    throw new CoreException("Unsupported transaction type");
            }

            // A rejected POST comes back unchanged, so ParseResponseAsync throws the terminal's
            // own error for 400 and the generic error for 500. Otherwise the result is the first
            // non-204 status response.
            using var paymentResult = await ProcessPaymentAsync(request, paymentType, operationId, token);
            var currentResult = await ParseResponseAsync(paymentResult, token);
            if (string.IsNullOrEmpty(currentResult))
                currentResult = "{}";

            // Both parts are spliced in as raw JSON; an empty current result from an unexpected
            // status code is sent as an empty JSON object.
            return $"{{\"currentTransaction\":{currentResult},\"lastTransaction\":{latestResponse}}}";
        }

        private static StringContent CreateContent(object data) =>
            new(JsonConvert.SerializeObject(data), Encoding.UTF8, "application/json");

        /// <summary>
        /// Sends the payment, then polls its status through the "belrirex-request" pipeline until
        /// the terminal stops answering 204 No Content.
        /// </summary>
        private async Task<HttpResponseMessage> ProcessPaymentAsync(HttpRequestMessage request,
            string paymentType, Guid operationId,
            CancellationToken token)
        {
            // A fresh status request is built on every attempt because an HttpRequestMessage
            // cannot be sent twice. The pipeline's token is used so that its timeout cancels the
            // poll in flight.
            async ValueTask<HttpResponseMessage> Action(ResilienceContext action, HttpRequestMessage _) =>
                await _client.SendAsync(TryCreateRequest(HttpMethod.Get, $"{paymentType}/{operationId}/status"),
                    HttpCompletionOption.ResponseHeadersRead, action.CancellationToken);

            // This status response is not read; only an exception thrown while sending it stops
            // the payment before it is posted.
            await _client.SendAsync(TryCreateRequest(HttpMethod.Get, $"{paymentType}/{operationId}/status"),
                HttpCompletionOption.ResponseHeadersRead, token);

            var response = await _client.SendAsync(request, HttpCompletionOption.ResponseHeadersRead, token);
            // A non-success POST returns before the try block, so no polling, abort or
            // confirmation status request follows.
            if(!response.IsSuccessStatusCode)
                return response;

            var pipeline = _registry.GetPipeline<HttpResponseMessage>("belrirex-request");

            // The pooled context must go back to the pool, which the finally block does on every
            // path.
            var context = ResilienceContextPool.Shared.Get(token);
            context.Properties.Set(BelrirexRetryPolicy.Key, request);

            HttpResponseMessage result;
            try
            {
                // The pipeline calls Action again every 200 ms for as long as it returns 204.
                result = await pipeline.ExecuteAsync(Action, context, request);
            }
            catch (TimeoutRejectedException ex)
            {
                // Each catch block uses its own 10-second token for the abort, so the abort is
                // still sent after the caller's token has been cancelled.
                Log.Information(ex, "Timeout Belrirex payment");
                using var cancellation = new CancellationTokenSource(TimeSpan.FromMilliseconds(10000));
                await AbortOperationAsync(operationId, cancellation.Token);
                throw new CoreException(ex.Message);
            }
            catch (OperationCanceledException ex)
            {
                Log.Information(ex, "Cancelled Belrirex payment");
                using var cancellation = new CancellationTokenSource(TimeSpan.FromMilliseconds(10000));
                await AbortOperationAsync(operationId, cancellation.Token);
                throw new CoreException(ex.Message);
            }
            catch (Exception ex)
            {
                Log.Information(ex, "Invalid Belrirex API");
                using var cancellation = new CancellationTokenSource(TimeSpan.FromMilliseconds(10000));
                await AbortOperationAsync(operationId, cancellation.Token);
                // The generic message hides the cause, which is kept only in the log.
                throw new CoreException(Terminals.PayTerminal_SomethingWentWrong);
            }
            finally
            {
                // The status request below also runs after an exception; its own failure is only
                // logged so it cannot replace the result or the original error.
                ResilienceContextPool.Shared.Return(context);

                using var confirmationCancellation = new CancellationTokenSource(TimeSpan.FromMilliseconds(10000));
                try
                {
                    await _client.SendAsync(TryCreateRequest(HttpMethod.Get, $"{paymentType}/{operationId}/status"),
                        HttpCompletionOption.ResponseHeadersRead,
                        confirmationCancellation.Token);
                }
                catch (Exception ex)
                {
                    Log.Information(ex, "Belrirex status confirmation failed");
                }
            }

            // The caller disposes this response through its using declaration.
            return result;
        }

        private async Task AbortOperationAsync(Guid operationId, CancellationToken token)
        {
            var abortRequest = TryCreateRequest(HttpMethod.Post, $"Abort/{operationId}");
            abortRequest.Content = CreateContent(new BelrirexAbortRequest(operationId));
            // The abort response status is not checked, so a rejected abort still ends with the
            // CoreException thrown from the calling catch block.
            await _client.SendAsync(abortRequest, token);
        }

        /// <summary>
        /// A 200 returns the body, a 400 throws the exception described by the error body, and a
        /// 500 throws the generic error. Any other status, such as 202 or 404, returns an empty
        /// string, which PayAsync replaces with "{}".
        /// </summary>
        private static async Task<string> ParseResponseAsync(HttpResponseMessage result, CancellationToken token)
        {
            switch (result.StatusCode)
            {
                case HttpStatusCode.OK:
                    return await result.Content.ReadAsStringAsync(token);
                case HttpStatusCode.BadRequest:
                    var badRequest = JsonConvert.DeserializeObject<BelrirexBadRequestResponse>(await result.Content.ReadAsStringAsync(token));
                    throw badRequest!.GetException();
                case HttpStatusCode.InternalServerError:
                    throw new CoreException(Terminals.PayTerminal_SomethingWentWrong);
                default:
                    return string.Empty;
            }
        }
        
        /// <summary>
        /// Unlike ParseResponseAsync, this never throws on a status code. Every non-200 answer
        /// yields "{}" so the result can always be spliced into the JSON reply.
        /// </summary>
        private static async Task<string> ParseLatestResponseAsync(HttpResponseMessage result, CancellationToken token)
        {
            switch (result.StatusCode)
            {
                case HttpStatusCode.OK:
                    return await result.Content.ReadAsStringAsync(token);
                default:
                    return "{}";
            }
        }

        private HttpRequestMessage TryCreateRequest(HttpMethod method, string relativeUrl)
        {
            try
            {
                // The Url setting is a format string whose {0} receives the terminal IP. Relative
                // paths resolve against the last slash, so a base ending in "/api/" gives
                // ".../api/Payments/latest", while a base ending in "/api" would lose the "api"
                // segment.
                return new HttpRequestMessage(method, new Uri(new Uri(string.Format(_applicationSettings.GetValue<string>("Url"),
                        Settings.IpAddress))
                    , relativeUrl))
                {
                    Headers = { { "Integration-Key", _applicationSettings.GetValue<string>("IntegrationKey") } }
                };
            }
            catch (Exception ex)
            {
                // A missing or malformed Url and unset Settings both land here and surface as the
                // generic terminal error.
                Log.Error(ex, "Invalid Belrirex URL.");
                throw new CoreException(Terminals.PayTerminal_SomethingWentWrong);
            }
        }
    }
}
