/*
 * Starts the configured command with the patient number, the names and the patient folder as
 * command-line switches, and skips the launch entirely when the customer number is longer than
 * five characters.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Diagnostics;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class QuickVision : IXrayApp
{
    private string _path;
    private string _folder;
    private string _patientNumber;
    private string _lastName;
    private string _firstName;
    public QuickVision(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _folder = openXRayRequest.XRaySettings.Folder;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
    }
    public void Start()
    {
        if (_patientNumber.Length > 5)
        {
            return;
        }
        _firstName = _firstName.TrimString(20);
        _lastName = _lastName.TrimString(20);
        var patientInfo = $"/P:{_patientNumber},{_lastName},{_firstName}";
        var folder = "/SET_PATIENT_PATH_TO: " + _folder;
        // The argument opens with the folder's first character, so "D:\QV", customer "123",
        // "Smith" and "Anna" give "D /LINK 0 /P:123,Smith,Anna /SET_PATIENT_PATH_TO: D:\QV"; an
        // empty folder makes the indexer throw.
        var argument = _folder[0] + " /LINK 0 " + patientInfo + " " + folder;
        XrayUtils.StartProcess(_path, argument, false, ProcessWindowStyle.Normal);
    }
}
