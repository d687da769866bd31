/*
 * Passes a patient to an imaging program through a file. Start writes a sectioned key=value text
 * holding the patient's number, names, birth date and coded sex to the path in the Folder setting,
 * then launches the configured command without arguments.
 */
using System.Diagnostics;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class DentalVision : IXrayApp
{
    private readonly string? _path;
    private readonly string? _folder;
    private readonly string? _patientNumber;
    private readonly string? _lastName;
    private readonly string? _firstName;
    private string? _birthDate;
    private string? _sex;

    public DentalVision(OpenXRayRequest openXRayRequest)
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
        _birthDate = XrayUtils.ParseDateToSpecificFormat(_birthDate, "dd.MM.yyyy");

        // Sex is coded as a digit: "M" becomes 0, "F" becomes 1, anything else including null
        // becomes 2.
        if (_sex == "M")
        {
            _sex = "0";
        }
        else if (_sex == "F")
        {
            _sex = "1";
        }
        else
        {
            _sex = "2";
        }

        // Lines end in CRLF, the last has none, and every key after sex is written empty.
        var filename =
            $"[DENTVIS]\r\n" +
            $"#PIDNR={_patientNumber}\r\n" +
            $"#PNR=\r\n" +
            $"#PNAME={_lastName}\r\n" +
            $"#PVORN={_firstName}\r\n" +
            $"#PGEB={_birthDate}\r\n" +
            $"#PSEX={_sex}\r\n" +
            $"#PSTR=\r\n" +
            $"#PPLZ=\r\n" +
            $"#PORT=\r\n" +
            $"#PLAND=\r\n" +
            $"#PTELEHOME=\r\n" +
            $"#PTELEWORK=\r\n" +
            $"#PTELEFAX=\r\n" +
            $"#PSOCIALID=";

        // The Folder setting is used as the full file path, and an existing file there is
        // overwritten.
        File.WriteAllText(_folder, filename);

        XrayUtils.StartProcess(_path, "", false, ProcessWindowStyle.Normal);
    }
}
