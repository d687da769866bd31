/*
 * Launches XVAssistant with a single switch argument holding the patient's name, shortened SSN and
 * customer number.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Diagnostics;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class XVAssistant : IXrayApp
{
    private string _path;
    private string _startMode;
    private string _patientSsn;
    private string _patientNumber;
    private string _firstName;
    private string _lastName;

    public XVAssistant(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _startMode = openXRayRequest.XRaySettings.StartMode;
        _patientSsn = openXRayRequest.Patient.SSN;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _firstName = openXRayRequest.Patient.FirstName;
        _lastName = openXRayRequest.Patient.LastName;
    }

    public void Start()
    {
        // Only StartMode 'Background' selects /b; every other value, including null, selects /p.
        var s = "p";
        if (_startMode == "Background")
        {
            s = "b";
        }

        // Last, First, SSN '19800101-1234' and number 42 give ' /p"Last, First::800101-1234::42"';
        // an SSN that is null or shorter than two characters leaves the middle part empty.
        var arguments = $" /{s}\"{_lastName}, {_firstName}::{(_patientSsn?.Length >= 2 ? _patientSsn.Substring(2) : string.Empty)}::{_patientNumber}\"";

        XrayUtils.StartProcess(_path, arguments, false, ProcessWindowStyle.Normal);
    }
}
