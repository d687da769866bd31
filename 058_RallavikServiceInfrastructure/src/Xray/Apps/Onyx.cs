/*
 * Launches OnyxCeph, or OnyxView when the start mode is "BackgroundPreview", after handing it the
 * patient through a text file. Both the program folder and the patient file path come from
 * Onyx.ini. The file holds customer number, birth date as dd.MM.yyyy, sex, last name and first
 * name, one per line, and it is written before the process starts with the customer number as its
 * argument.
 */
using Microsoft.VisualBasic;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using OpenMode = Microsoft.VisualBasic.OpenMode;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class Onyx : IXrayApp
{
    private string _startMode;
    private string _patientNumber;
    private string _lastName;
    private string _firstName;
    private string _birthDate;
    private string _sex;
    public Onyx(OpenXRayRequest openXRayRequest)
    {
        _startMode = openXRayRequest.XRaySettings.StartMode;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
        _birthDate = openXRayRequest.Patient.BirthDate;
        _sex = openXRayRequest.Patient.Sex;
    }
    public void Start()
    {
        var mode = "c";
        if (_startMode == "BackgroundPreview")
        {
            mode = "v";
        }
        var section = "Module";
        var key = "OnyxCeph";
        if (mode == "v")
        {
            key = "OnyxView";
        }
        var iniFile = new INIFile("Onyx.ini");
        var value = iniFile.IniReadValue(section, key);
        // INI values can carry trailing null characters, so everything from the first null onward
        // is dropped before the value is used as a path.
        var x = value.IndexOf('\0');
        var path = x >= 0 ? value.Substring(0, x) : value;
        if (mode == "v")
        {
            // The executable name is appended with no separator, so the configured folder must end
            // with a backslash.
            path += "OnyxView.exe";
        }
        else
        {
            path += "OnyxCeph.exe";
        }
        section = "Kommunikation";
        key = "PatDat";
        var onyxPatientPath = iniFile.IniReadValue(section, key);
        x = onyxPatientPath.IndexOf('\0');
        var filePath = x >= 0 ? onyxPatientPath.Substring(0, x) : onyxPatientPath;

        // Create the patient file for Onyx	
        _birthDate = _birthDate.ParseDateToSpecificFormat("dd.MM.yyyy");
        var data = $"{_patientNumber}\r\n{_birthDate}\r\n{_sex}\r\n{_lastName}\r\n{_firstName}\r\n";
        int fileNumber = FileSystem.FreeFile();
        // Output mode replaces any earlier content, and the file is closed before the launch so
        // the data is complete when Onyx reads it.
        FileSystem.FileOpen(fileNumber, filePath, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite);
        FileSystem.PrintLine(fileNumber, data);
        FileSystem.FileClose(fileNumber);
        XrayUtils.StartProcess(path, _patientNumber);
    }
}
