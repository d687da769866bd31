/*
 * Launches an imaging program with the patient passed only as unquoted command-line switches: the
 * folder after /D, the patient number and both names joined by colons after /P, and a fixed /B:0.
 */
using System.Diagnostics;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class Digident : IXrayApp
{
    private readonly string? _path;
    private readonly string? _folder;
    private readonly string? _patientNumber;
    private readonly string? _lastName;
    private readonly string? _firstName;

    public Digident(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _folder = openXRayRequest.XRaySettings.Folder;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
    }

    public void Start()
    {
        // Null fields interpolate as empty text, e.g. " /D: /P:42:: /B:0".
        var arguments = $" /D:{_folder} /P:{_patientNumber}:{_firstName}:{_lastName} /B:0";
        XrayUtils.StartProcess(_path, arguments, true, ProcessWindowStyle.Normal);
    }
}
