/*
 * Runs before each request's handler and takes the culture and country from the x-language and
 * x-country headers. The language falls back to Cultures.EN when it is absent or not in
 * Cultures.List, and is applied as both CurrentCulture and CurrentUICulture. The country is parsed
 * case-insensitively into the Country enum, falls back to Country.Other, and is passed to
 * CountrySettings.Initialize.
 */
using System.Globalization;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Logging;
using Rallavik.Service.Domain.Utilities;
using Rallavik.Service.Infrastructure;

namespace Rallavik.Service.Wpf.Extensions;

public class LocalizationMiddleware
{
    private readonly RequestDelegate _next;
    private readonly ILogger<ExceptionHandlingMiddleware> _logger;

    public LocalizationMiddleware(RequestDelegate next, ILogger<ExceptionHandlingMiddleware> logger)
    {
        _next = next;
        _logger = logger;
    }

    public async Task InvokeAsync(HttpContext httpContext)
    {
        SetLanguage(httpContext);
        SetCountry(httpContext);

        await _next(httpContext);
    }

    private void SetLanguage(HttpContext httpContext)
    {
        httpContext.Request.Headers.TryGetValue("x-language", out var language);

        // Repeated header values are joined with commas when turned into a string, so a header
        // sent twice never matches a single list entry and falls back to EN.
        if (string.IsNullOrEmpty(language) || !Cultures.List.Contains(language.ToString()))
        {
            language = Cultures.EN;
        }

        CultureInfo culture = FindImplementedCulture(language);
        Thread.CurrentThread.CurrentCulture = culture;
        Thread.CurrentThread.CurrentUICulture = culture;
    }

    private void SetCountry(HttpContext httpContext)
    {
        httpContext.Request.Headers.TryGetValue("x-country", out var country);

        // Parsing ignores case, so "other" selects Country.Other just as a missing header does.
        if (string.IsNullOrEmpty(country) || !System.Enum.TryParse(typeof(Country), country, true, out object selectedCountry))
        {
            selectedCountry = Country.Other;
        }

        CountrySettings.Initialize((Country) selectedCountry);
    }

    private static CultureInfo FindImplementedCulture(string languageId)
    {
        // Unknown or null ids yield the EN culture, so new CultureInfo only ever receives a listed
        // id or EN.
        return languageId != null && Cultures.List.Contains(languageId)
            ? new CultureInfo(languageId)
            : new CultureInfo(Cultures.EN);
    }
}
