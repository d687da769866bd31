/*
 * Launches an external imaging program for one patient, passing the patient number and names on
 * its command line. The constructor copies the command path and patient fields from the request,
 * and Start formats them and hands them to XrayUtils.StartProcess.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Diagnostics;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class AnthosImage : IXrayApp
{
    private string _path;
    private string _patientNumber;
    private string _lastName;
    private string _firstName;


    public AnthosImage(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
    }

    public void Start()
    {
        // Names are shortened to 30 and spaces become underscores, so each name stays one
        // space-free argument, e.g. "Van Berg" becomes "Van_Berg".
        _firstName = XrayUtils.TrimString(_firstName, 30).Replace(' ', '_');
        _lastName = XrayUtils.TrimString(_lastName, 30).Replace(' ', '_');

        // Only patient numbers up to 6 characters are supported
        if (_patientNumber.Length > 6) return;

        // A patient number that is too long makes Start return above without launching anything
        // and without raising an error; otherwise the arguments are number, last name and first
        // name.
        string arguments = $"{_patientNumber} {_lastName} {_firstName}";

        XrayUtils.StartProcess(_path, arguments, false, ProcessWindowStyle.Normal);
    }
}
