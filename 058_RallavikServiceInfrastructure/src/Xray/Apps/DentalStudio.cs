/*
 * Launches an imaging program as a separate process, with the patient's identity on its command
 * line. Start normalises sex and birth date, builds eight quoted arguments and starts the
 * configured command. QuoteArgument escapes each free-text value so it survives Windows
 * command-line splitting.
 */
using System.Diagnostics;
using System.Text;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class DentalStudio : IXrayApp
{
    private readonly string? _path;
    private readonly string? _patientNumber;
    private readonly string? _lastName;
    private readonly string? _firstName;
    private string? _birthDate;
    private string? _sex;

    public DentalStudio(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
        _birthDate = openXRayRequest.Patient.BirthDate;
        _sex = openXRayRequest.Patient.Sex;
    }

    public void Start()
    {
        if (string.IsNullOrEmpty(_path))
        {
            return;
        }

        // Any value other than "M" or "F", null included, is sent as "O".
        if (_sex != "M" && _sex != "F")
        {
            _sex = "O";
        }

        // The quoted slashes keep '/' literal in a .NET custom format, so no culture date
        // separator is substituted.
        _birthDate = XrayUtils.ParseDateToSpecificFormat(_birthDate, "dd'/'MM'/'yyyy");

        var arguments = new List<string>
        {
            "\"User\"",
            $"\"11111111\"",
            QuoteArgument(_lastName),
            QuoteArgument(_firstName),
            QuoteArgument(_sex),
            QuoteArgument(_patientNumber),
            "\"O\"",
            QuoteArgument(_birthDate)
        };

        var argumentsString = string.Join(" ", arguments);

        XrayUtils.StartProcess(_path, argumentsString, false, ProcessWindowStyle.Normal);
    }

    /// <summary>
    /// Follows the usual Windows splitting rules: backslashes are literal unless they precede a
    /// quote, so a run before a quote becomes 2n+1, and a trailing run is doubled so the closing
    /// quote stays unescaped. Example: a\"b gives "a\\\"b", and a\ gives "a\\"; null gives "".
    /// </summary>
    private static string QuoteArgument(string? value)
    {
        var builder = new StringBuilder("\"");
        var backslashes = 0;

        foreach (var c in value ?? string.Empty)
        {
            if (c == '\\')
            {
                backslashes++;
                continue;
            }

            builder.Append('\\', c == '"' ? backslashes * 2 + 1 : backslashes);
            backslashes = 0;
            builder.Append(c);
        }

        builder.Append('\\', backslashes * 2);
        builder.Append('"');
        return builder.ToString();
    }
}
