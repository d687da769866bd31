/*
 * Writes a patient's details to an OrthoPatientInfo.xml file and starts the configured Command
 * pointing at that file. Start picks the base folder, using a fixed default when none is
 * configured and giving up if that default is absent. It builds the XML text by hand, passing each
 * value through ReplaceXmlCharacters, stores it in a subfolder named after the customer number,
 * and puts the file path on the command line.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Diagnostics;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class OrthoAnalyzer : IXrayApp
{
    private string _path;
    private string _folder;
    private string _patientSsn;
    private string _patientNumber;
    private string _lastName;
    private string _firstName;
    private string _address1;
    private string _city;
    private string _zip;
    private string _country;
    public OrthoAnalyzer(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _folder = openXRayRequest.XRaySettings.Folder;
        _patientSsn = openXRayRequest.Patient.SSN;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
        _address1 = openXRayRequest.Patient.Address1;
        _city = openXRayRequest.Patient.City;
        _zip = openXRayRequest.Patient.PostalCode;
        _country = openXRayRequest.Patient.Country;
    }
    public void Start()
    {
        // Only the default folder is checked for existence; a configured folder that does not
        // exist is created further down together with the patient subfolder.
        if (string.IsNullOrEmpty(_folder))
        {
            _folder = @"C:\Program Files\3Shape\OrthoData";
            if (!Directory.Exists(_folder))
            {
                return;
            }
        }
        var sb = new System.Text.StringBuilder();
        sb.Append("<OrthoPatientInfo version=\"1.1\">\r\n");
        sb.Append("  <Object name=\"MainObject\" type=\"TOrthodonticsPatientInfo\">\r\n");
        sb.Append($"    <Property name=\"wsPatientID\" value=\"{_patientNumber.ReplaceXmlCharacters()}\"/> \r\n");
        sb.Append($"    <Property name=\"wsPatientSSN\" value=\"{_patientSsn.ReplaceXmlCharacters()}\"/> \r\n");
        sb.Append($"    <Property name=\"wsPatientFirstName\" value=\"{_firstName.ReplaceXmlCharacters()}\"/> \r\n");
        sb.Append($"    <Property name=\"wsPatientLastName\" value=\"{_lastName.ReplaceXmlCharacters()}\"/> \r\n");
        sb.Append($"    <Property name=\"wsPatientAddress\" value=\"{_address1.ReplaceXmlCharacters()}\"/> \r\n");
        // Postal code and city share one property, e.g. "12345" and "Springfield" give "12345
        // Springfield".
        sb.Append($"    <Property name=\"wsPatientCity\" value=\"{(_zip + " " + _city).ReplaceXmlCharacters()}\"/> \r\n");
        sb.Append($"    <Property name=\"wsPatientCountry\" value=\"{_country.ReplaceXmlCharacters()}\"/> \r\n");
        sb.Append("  </Object> \r\n");
        sb.Append("</OrthoPatientInfo>");
        if (!_folder.EndsWith('\\'))
        {
            _folder += @"\";
        }
        // _folder is rewritten in place and ends as the full XML file path, e.g. "D:\Ortho" and
        // customer 42 give "D:\Ortho\42\OrthoPatientInfo.xml".
        _folder += _patientNumber;
        if (!Directory.Exists(_folder))
        {
            Directory.CreateDirectory(_folder);
        }
        _folder += @"\OrthoPatientInfo.xml";
        File.WriteAllText(_folder, sb.ToString());
        // The path is quoted so that a folder containing spaces stays a single argument.
        var args = "-SingleInstance=True -PatientInfoIntegrationFile=\"" + _folder + "\"";
        XrayUtils.StartProcess(_path, args, true, ProcessWindowStyle.Normal);
    }
}
