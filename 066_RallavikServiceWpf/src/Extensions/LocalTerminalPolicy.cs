/*
 * Builds the Polly fallback attached to the payment-terminal HTTP clients. On a transient failure
 * (network error, 5xx or 408), a Polly timeout, or a 404, 405 or 429 reply, the caller receives a
 * synthetic 500 response instead of an exception, and the failure is logged.
 */
using System;
using System.Net.Http;
using Polly;
using Polly.Extensions.Http;
using Serilog;

namespace Rallavik.Service.Wpf.Extensions;

public static class LocalTerminalPolicy
{
    public static IAsyncPolicy<HttpResponseMessage> Fallback(
        IServiceProvider provider,
        HttpRequestMessage request)
    {
        return HttpPolicyExtensions.HandleTransientHttpError()
            .Or<Polly.Timeout.TimeoutRejectedException>()
            .OrResult(msg => msg.StatusCode == System.Net.HttpStatusCode.NotFound)
            .OrResult(msg => msg.StatusCode == System.Net.HttpStatusCode.MethodNotAllowed)
            .OrResult(msg => msg.StatusCode == System.Net.HttpStatusCode.TooManyRequests)
            .FallbackAsync(
                new HttpResponseMessage(System.Net.HttpStatusCode.InternalServerError),
                (result, context) =>
                {
                    // result.Result is null when an exception triggered the fallback, so the
                    // status part of this message is blank and the exception part is filled.
                    Log.Error(
                        $"Local terminal not working with HTTP error {result.Result?.StatusCode} and exception {result.Exception}");
                    return System.Threading.Tasks.Task.CompletedTask;
                });
    }
}
