/*
 * Wraps the rest of the pipeline in a try/catch and turns any exception that escapes into a JSON
 * error body. Known failure types (the domain CoreException, HTTP client errors, cancellations and
 * Polly timeouts) become 400 with their own message. Anything else becomes 500 with a generic
 * text, so the exception's own message never reaches the response. Every exception is logged in
 * full in both cases.
 */
using System;
using System.Net;
using System.Net.Http;
using System.Text.Json;
using System.Threading.Tasks;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Logging;
using Rallavik.Service.ApplicationServices.Core;
using Rallavik.Service.Domain.Exceptions;
using Polly.Timeout;

namespace Rallavik.Service.Wpf.Extensions;

public class ExceptionHandlingMiddleware
{
    private readonly RequestDelegate _next;
    private readonly ILogger<ExceptionHandlingMiddleware> _logger;

    public ExceptionHandlingMiddleware(RequestDelegate next, ILogger<ExceptionHandlingMiddleware> logger)
    {
        _next = next;
        _logger = logger;
    }

    public async Task InvokeAsync(HttpContext httpContext)
    {
        try
        {
            await _next(httpContext);
        }
        catch (Exception ex)
        {
            await HandleExceptionAsync(httpContext, ex);
        }
    }

    private async Task HandleExceptionAsync(HttpContext context, Exception exception)
    {
        var result = new ErrorResult();
        context.Response.ContentType = "application/json";

        // TaskCanceledException also covers an HttpClient call that exceeded its Timeout, so a
        // terminal timeout surfaces as a 400.
        if (exception is CoreException or HttpRequestException or TaskCanceledException or TimeoutRejectedException)
        {
            context.Response.StatusCode = (int)HttpStatusCode.BadRequest;
            result.Errors.Add(new ErrorValue(exception.Message));
        }
        else
        {
            context.Response.StatusCode = (int)HttpStatusCode.InternalServerError;
            result.Errors.Add(new ErrorValue("Internal server error"));
        }

        _logger.LogError(exception.ToString());
        
        var response = JsonSerializer.Serialize(result);
        await context.Response.WriteAsync(response);
    }
}
