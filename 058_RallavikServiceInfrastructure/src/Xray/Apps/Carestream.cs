/*
 * Launches an external imaging program for one patient. Start makes sure the configured folder
 * exists, builds an .rvg file path from the folder and patient prefix, pads the patient number to
 * eight characters and formats the birth date, then passes all of these as -P and -N arguments.
 * Start overwrites _patientNumber and _birthDate with their formatted values.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Diagnostics;
using System.IO;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class Carestream : IXrayApp
{
    private string _path;
    private string _folder;
    private string _patientNumber;
    private string _firstName;
    private string _lastName;
    private string _birthDate;
    private string _prefix;


    public Carestream(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _folder = openXRayRequest.XRaySettings.Folder;

        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _firstName = openXRayRequest.Patient.FirstName;
        _lastName = openXRayRequest.Patient.LastName;
        _birthDate = openXRayRequest.Patient.BirthDate;

        _prefix = openXRayRequest.Patient.Prefix;
    }

    public void Start()
    {
        // Set filename to search for the patient on.
        string fileName = _folder + "\\" + _prefix + ".rvg";

        // Create folder if not exist
        if (!Directory.Exists(_folder)) Directory.CreateDirectory(_folder);

        // Patient number formatted
        _patientNumber = "000000000" + _patientNumber;
        // Nine zeros are prefixed and the last eight characters kept, e.g. "42" becomes
        // "00000000042" and then "00000042"; a longer number such as "123456789" keeps only
        // "23456789".
        string patContactIDFormat = _patientNumber.Substring(_patientNumber.Length - 8, 8);

        // Birth date formatted
        _birthDate = XrayUtils.ParseDateToSpecificFormat(_birthDate, "d");

        // Carestream arguments
        string arguments = $"-P{fileName}\\{patContactIDFormat} -N{_lastName}, {_firstName}, {_birthDate}";

        // For folder X, prefix P and number 42 the argument begins -PX\P.rvg\00000042, followed by
        // -N with last name, first name and the birth date in format "d".
        XrayUtils.StartProcess(_path, arguments, true, ProcessWindowStyle.Normal);
    }
}
