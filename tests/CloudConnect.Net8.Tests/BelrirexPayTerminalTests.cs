/*
 * Drives BelrirexPayTerminal.PayAsync against an HttpMessageHandler that answers the terminal's
 * web requests. The configuration and the resilience pipeline registry are built in memory. The
 * handler records the operation id of each payment and counts status requests, and it can throw on
 * one chosen status request. The tests check that every payment carries a new operation id, and
 * that an approved payment is still reported when the final status request fails.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Microsoft.Extensions.Configuration;
using Newtonsoft.Json.Linq;
using Polly.Registry;
using Rallavik.Service.ApplicationServices.Features.PayTerminals;
using Rallavik.Service.Domain.Utilities;
using Rallavik.Service.Infrastructure.PayTerminals;
using Xunit;

namespace CloudConnect.Tests;

/// <summary>
/// Card payments over the Belrirex terminal's web interface (payWithCard), with the terminal answered by a
/// stand-in handler and the "belrirex-request" pipeline built as Startup builds it.
/// </summary>
public class BelrirexPayTerminalTests
{
    /// <summary>Terminal stand-in: no latest payment, accepts each payment, reports it done on every status request.</summary>
    private sealed class Terminal : HttpMessageHandler
    {
        /// <summary>
        /// Filled from the operationId field of each POST to PaymentsAsync, in the order the
        /// payments are sent.
        /// </summary>
        public readonly List<Guid> PaymentOperationIds = new();
        public int StatusCalls;
        /// <summary>
        /// The one-based number of the status request that throws. The default, zero, never matches
        /// because StatusCalls is incremented before the comparison, so no request fails.
        /// </summary>
        public int FailStatusCall;

        protected override async Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken token)
        {
            var path = request.RequestUri.AbsolutePath;
            // A 404 on the latest-payment request tells the terminal that there is no earlier
            // payment.
            if (path.EndsWith("/Payments/latest"))
                return new HttpResponseMessage(HttpStatusCode.NotFound);
            if (request.Method == HttpMethod.Post && path.EndsWith("/PaymentsAsync"))
            {
                PaymentOperationIds.Add((Guid)JObject.Parse(await request.Content.ReadAsStringAsync(token))["operationId"]);
                return new HttpResponseMessage(HttpStatusCode.Accepted);
            }
            if (path.EndsWith("/status"))
            {
                // With FailStatusCall = 3, the third status request throws HttpRequestException
                // instead of answering, and StatusCalls still counts it.
                if (++StatusCalls == FailStatusCall)
                    throw new HttpRequestException("The terminal did not answer.");
                return new HttpResponseMessage(HttpStatusCode.OK)
                {
                    Content = new StringContent("{\"result\":\"Approved\"}", Encoding.UTF8, "application/json")
                };
            }
            // Any other path gets 502, so an unexpected request shows up as a failed answer rather
            // than a success.
            return new HttpResponseMessage(HttpStatusCode.BadGateway);
        }
    }

    private static BelrirexPayTerminal Create(Terminal terminal)
    {
        // As the web API sets it per request: the amounts go in the country's currency.
        CountrySettings.Initialize(Country.Norway);
        // The handler matches only on the end of the path, so the host and port in Belrirex:Url
        // never have to reach a real server.
        var configuration = new ConfigurationBuilder().AddInMemoryCollection(new Dictionary<string, string>
        {
            ["Belrirex:Url"] = "http://{0}:8080/api/",
            ["Belrirex:IntegrationKey"] = "key",
            ["PaymentTerminals:HttpTimeout"] = "10000",
        }).Build();
        var registry = new ResiliencePipelineRegistry<string>();
        // Registers the "belrirex-request" key with the fallback that Startup adds. Without it,
        // the registry has no builder for the pipeline the terminal uses.
        registry.TryAddBuilder<HttpResponseMessage>("belrirex-request", (builder, _) => builder.AddFallback(configuration));
        return new BelrirexPayTerminal(new HttpClient(terminal), configuration, registry)
        {
            Settings = new PayTerminalSettings { IpAddress = "127.0.0.1", OperatorId = "1" }
        };
    }

    [Fact]
    public async Task Each_payment_is_sent_with_its_own_operation_id()
    {
        var terminal = new Terminal();
        var payTerminal = Create(terminal);

        // Both payments go through one terminal object, so an id reused between calls would appear
        // as two equal entries.
        await payTerminal.PayAsync(100m, TransactionTypeEnum.Payment, 1, CancellationToken.None);
        await payTerminal.PayAsync(250m, TransactionTypeEnum.Payment, 2, CancellationToken.None);

        Assert.Equal(2, terminal.PaymentOperationIds.Count);
        Assert.NotEqual(terminal.PaymentOperationIds[0], terminal.PaymentOperationIds[1]);
    }

    [Fact]
    public async Task A_completed_payment_is_reported_although_the_closing_status_request_fails()
    {
        // Status requests: one before the payment, one by the polling pipeline, then the closing one.
        var terminal = new Terminal { FailStatusCall = 3 };

        var result = await Create(terminal).PayAsync(100m, TransactionTypeEnum.Payment, 1, CancellationToken.None);

        var json = JObject.Parse(result);
        Assert.Equal("Approved", (string)json["currentTransaction"]["result"]);
        // All three status requests reached the handler. The approved result was therefore read
        // before the third request failed, and that failure did not replace it.
        Assert.Equal(3, terminal.StatusCalls);
    }
}
