/*
 * Passes a patient to Sopro through an SI.ini file of key=value lines, then starts the configured
 * command with the customer number and the file path as arguments.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Diagnostics;
using System.Text;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class Sopro : IXrayApp
{
    private string _path;
    private string _folder;
    private string _patientSsn;
    private string _patientNumber;
    private string _lastName;
    private string _firstName;
    private string _birthDate;
    private string _address1;
    private string _address2;
    private string _zip;
    private string _city;
    private string _homePhone;
    private string _workPhone;
    private string _email;

    public Sopro(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _folder = openXRayRequest.XRaySettings.Folder;
        _patientSsn = openXRayRequest.Patient.SSN;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
        _birthDate = openXRayRequest.Patient.BirthDate;
        _address1 = openXRayRequest.Patient.Address1;
        _address2 = openXRayRequest.Patient.Address2;
        _zip = openXRayRequest.Patient.PostalCode;
        _city = openXRayRequest.Patient.City;
        _homePhone = openXRayRequest.Patient.HomePhone;
        _workPhone = openXRayRequest.Patient.WorkPhone;
        _email = openXRayRequest.Patient.Email;
    }

    public void Start()
    {
        // An empty Folder falls back to the user's temp directory. Otherwise SI.ini is appended
        // with exactly one backslash, so C:\Img and C:\Img\ both give C:\Img\SI.ini.
        var path = _folder;
        if (string.IsNullOrEmpty(_folder))
        {
            path = Path.GetTempPath() + "SI.ini";
        }
        else
        {
            path = path.EndsWith('\\') ? path + "SI.ini" : path + "\\SI.ini";
        }

        // Address3, State and Country are always written empty; every other key takes the request
        // value unchanged, with null giving an empty value.
        var data = new StringBuilder();
        data.AppendLine($"Name={_lastName}");
        data.AppendLine($"FirstName={_firstName}");
        data.AppendLine($"Address1={_address1}");
        data.AppendLine($"Address2={_address2}");
        data.AppendLine($"Address3=");
        data.AppendLine($"ZipCode={_zip}");
        data.AppendLine($"Town={_city}");
        data.AppendLine($"Phone1={_homePhone}");
        data.AppendLine($"Phone2={_workPhone}");
        data.AppendLine($"BirthDate={_birthDate}");
        data.AppendLine($"NationalNumber={_patientSsn}");
        data.AppendLine($"State=");
        data.AppendLine($"Country=");
        data.AppendLine($"Email={_email}");

        // WriteAllText replaces any earlier SI.ini at this path and writes UTF-8 without a
        // byte-order mark.
        File.WriteAllText(path, data.ToString());

        // Customer number 42 and folder C:\Img give 42 -A:"C:\Img\SI.ini"; the quotes keep a path
        // with spaces together as one argument.
        var arguments = _patientNumber + " -A:\"" + path + "\"";

        XrayUtils.StartProcess(_path, arguments, true, ProcessWindowStyle.Normal);
    }
}
