/*
 * Hands a patient's name, birth date and SSN to an external X-ray program through a
 * semicolon-separated text file, then launches that program; the constructor copies the values and
 * Start writes and runs.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Diagnostics;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class DBSWin : IXrayApp
{
    private string _path;

    /// <summary>
    /// Used as the full path of the data file, not as a directory.
    /// </summary>
    private string _folder;

    private string _patientSsn;

    private string _lastName;

    private string _firstName;

    private string _birthDate;

    /// <summary>
    /// Pass in the OpenXRayRequest settings
    /// </summary>
    /// <param name="openXRayRequest"></param>
    public DBSWin(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _folder = openXRayRequest.XRaySettings.Folder;
        _patientSsn = openXRayRequest.Patient.SSN;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
        _birthDate  = openXRayRequest.Patient.BirthDate;
    }
    /// <summary>
    /// Starts the xray with the patient info
    /// </summary>
    public void Start()
    {
       // Birth date is rewritten in place to dd.MM.yyyy.
       _birthDate = XrayUtils.ParseDateToSpecificFormat(_birthDate, "dd.MM.yyyy");
        // Produces "Last;First;dd.MM.yyyy;SSN;" with a trailing semicolon after the last field.
        string contents = string.Format("{0};{1};{2};{3};", _lastName, _firstName, _birthDate, _patientSsn);
        System.IO.File.WriteAllText(_folder, contents);
        // Runs the command without the shell and with no arguments, only after the file has been
        // written.
        XrayUtils.StartProcess(_path, "", useShellExecute: false, ProcessWindowStyle.Normal);
    }
}
