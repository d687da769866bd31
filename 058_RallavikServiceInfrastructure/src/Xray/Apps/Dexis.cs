/*
 * Passes a patient to an imaging program through a text file. Start writes Dexis.txt into the
 * configured folder with a summary line and key=value lines, then launches the command with "@"
 * followed by the file's path as its only argument.
 */
using System.Diagnostics;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class Dexis : IXrayApp
{
    private readonly string? _path;
    private string? _folder;
    private readonly string? _patientNumber;
    private readonly string? _lastName;
    private readonly string? _firstName;
    private readonly string? _birthDate;
    private readonly string? _sex;

    public Dexis(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _folder = openXRayRequest.XRaySettings.Folder;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
        _birthDate = openXRayRequest.Patient.BirthDate;
        _sex = openXRayRequest.Patient.Sex;
    }

    public void Start()
    {
        // A trailing backslash is added so the file name joins onto the folder, e.g. C:\X becomes
        // C:\X\Dexis.txt.
        if (!_folder.EndsWith('\\'))
        {
            _folder += "\\";
        }

        var filepath = _folder + "Dexis.txt";

        // Validation control  
        if (_patientNumber.Length > 8)
        {
            // Patient numbers longer than eight characters stop here, before any file is written
            // or process started.
            return;
        }

        var stringBuilder = new System.Text.StringBuilder();

        // The first line has the shape "First Last birthdate (number)"; AppendLine ends each line
        // with Environment.NewLine.
        stringBuilder.AppendLine($"{_firstName} {_lastName} {_birthDate} ({_patientNumber})");
        stringBuilder.AppendLine($"PN={_patientNumber}");
        stringBuilder.AppendLine($"LN={_lastName}");
        stringBuilder.AppendLine($"FN={_firstName}");
        stringBuilder.AppendLine($"BD={_birthDate}");
        stringBuilder.AppendLine($"SX={_sex}");

        File.WriteAllText(filepath, stringBuilder.ToString());

        var arguments = "@" + filepath;

        XrayUtils.StartProcess(_path, arguments, true, ProcessWindowStyle.Normal);
    }
}
