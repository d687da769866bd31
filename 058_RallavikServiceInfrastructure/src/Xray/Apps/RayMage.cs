/*
 * Starts the configured command with the customer number and, when present, the first and last
 * names as switches.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class RayMage : IXrayApp
{
    private string _path;
    private string _patientNumber;
    private string _lastName;
    private string _firstName;
    public RayMage(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
    }
    public void Start()
    {
        // /PATID is always sent; e.g. "77", "Anna" and an empty last name give "/PATID 77 /NAME
        // Anna".
        var args = "/PATID " + _patientNumber;
        // A null name and an empty name both leave their switch out.
        if (!string.IsNullOrEmpty(_firstName))
        {
            args += " /NAME " + _firstName;
        }
        if (!string.IsNullOrEmpty(_lastName))
        {
            args += " /SURNAME " + _lastName;
        }
        XrayUtils.StartProcess(_path, args);
    }
}
