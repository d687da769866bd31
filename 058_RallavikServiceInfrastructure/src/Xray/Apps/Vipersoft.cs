/*
 * Launches Vipersoft with the patient packed into one pipe-separated argument string.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Diagnostics;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class Vipersoft : IXrayApp
{
    private string _path;
    private string _patientNumber;
    private string _patientSsn;
    private string _lastName;
    private string _firstName;
    private string _employee;

    public Vipersoft(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _patientSsn = openXRayRequest.Patient.SSN;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
        _employee = openXRayRequest.Patient.Provider;
    }

    public void Start()
    {
        // The string opens with character 4 and '0'. Customer number, last name and first name
        // fill fields 3 to 5, the provider fills field 8 and the SSN fills field 17, followed by
        // '1' and a trailing pipe, so adding or removing a pipe shifts every later field.
        string arguments = $"{(char)4}0|Opus Dental|{_patientNumber}|{_lastName}|{_firstName}|||{_employee}|||||||||{_patientSsn}|1|";

        XrayUtils.StartProcess(_path, arguments, true, ProcessWindowStyle.Normal);
    }
}
