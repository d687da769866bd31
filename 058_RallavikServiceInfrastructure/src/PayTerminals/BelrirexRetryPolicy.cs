/*
 * Builds the Belrirex status-polling pipeline: a retry that repeats every 200 ms while the
 * response is 204 No Content, around a timeout read from PaymentTerminals:HttpTimeout. Key names
 * the context property under which the payment request is stored.
 */
using System; 
using System.Net;
using System.Net.Http;
using Microsoft.Extensions.Configuration;
using Polly; 
using Polly.Retry;
using Polly.Timeout;
using Serilog;
using Polly.Registry;

namespace Rallavik.Service.Infrastructure.PayTerminals
{
    public static class BelrirexRetryPolicy
    {
        public static readonly ResiliencePropertyKey<HttpRequestMessage> Key = new("request");

        public static void AddFallback(this ResiliencePipelineBuilder<HttpResponseMessage> builder,
            IConfiguration configuration)
        {
            // Retry is added first, so it is the outer strategy and the timeout bounds each single
            // attempt. A TimeoutRejectedException is outside the retry predicate, so it ends
            // polling.
            builder
                .AddRetry(new RetryStrategyOptions<HttpResponseMessage>
                {
                    MaxRetryAttempts = int.MaxValue,
                    Delay = TimeSpan.FromMilliseconds(200),
                    BackoffType = DelayBackoffType.Constant,
                    ShouldHandle = new PredicateBuilder<HttpResponseMessage>()
                        .HandleResult(result => result.StatusCode == HttpStatusCode.NoContent)
                })
                .AddTimeout(new TimeoutStrategyOptions
                {
                    Timeout = TimeSpan.FromMilliseconds(configuration.GetValue<int>("PaymentTerminals:HttpTimeout"))
                });
        }
    }
}
