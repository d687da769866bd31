/*
 * Passes one patient's details to an external imaging program by writing them as an INI file into
 * a transfer folder, then starts the program with no arguments. The constructor copies settings
 * and patient fields from the request. Start picks the INI file name, works out the patient ID
 * from the settings, formats the birth date and writes the file before launching, so the file is
 * in place when the program starts.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Diagnostics;
using System.IO;
using System.Text;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class CliniView : IXrayApp
{
    private string _path;
    private string _transferFolder;
    private string _typeOfPatientId;
    private bool _century;

    private string _patientSsn;
    private string _patientNumber;
    private string _firstName;
    private string _lastName;
    private string _birthDate;
    private string _address1;
    private string _address2;
    private string _zip;
    private string _city;
    private string _homePhone;
    private string _workPhone;
    private string _fax;
    private string _email;

    public CliniView(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _transferFolder = openXRayRequest.XRaySettings.Folder;
        _typeOfPatientId = openXRayRequest.XRaySettings.TypeOfPatientId;
        _century = openXRayRequest.XRaySettings.UseCenturyForPatientId;

        _patientSsn = openXRayRequest.Patient.SSN;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _firstName = openXRayRequest.Patient.FirstName;
        _lastName = openXRayRequest.Patient.LastName;
        _birthDate = openXRayRequest.Patient.BirthDate;
        _address1 = openXRayRequest.Patient.Address1;
        _address2 = openXRayRequest.Patient.Address2;
        _zip = openXRayRequest.Patient.PostalCode;
        _city = openXRayRequest.Patient.City;
        _homePhone = openXRayRequest.Patient.HomePhone;
        _workPhone = openXRayRequest.Patient.WorkPhone;
        _fax = openXRayRequest.Patient.Fax;
        _email = openXRayRequest.Patient.Email;
    }

    public void Start()
    {
        string iniFileName = "CliniView.ini";

        // The file name switches only when the command path contains that executable name;
        // string.Contains is case-sensitive here, so a lower-case path keeps CliniView.ini.
        if (_path.Contains("SCANORA.EXE"))
        {
            iniFileName = "scanora.ini";
        }

        // A null or empty transfer folder falls back to a fixed folder.
        if (string.IsNullOrEmpty(_transferFolder))
        {
            _transferFolder = "C:\\Windows";
        }

        // ===== Parameters =====
        string socialSecurityNumber = _patientSsn?.Length >= 2 ? _patientSsn.Substring(2) : string.Empty;
        // socialSecurityNumber is the SSN without its first two characters, e.g. "12345678" gives
        // "345678", and is empty when the SSN is null or shorter than two; patientId starts from
        // that value.
        string patientId = socialSecurityNumber;
        // With the century setting on, the whole SSN becomes the ID, so "12345678" stays complete,
        // while PATSOCSEC still gets the shortened value; a null SSN then writes an empty PATID.
        if (_century)
        {
            patientId = _patientSsn;
        }

        // Legal notice in Norway: citizens have the right to remain anonymous.
        // Replace the type of patient ID with Patient number, if that is the setting.
        if (_typeOfPatientId == "PatientNumber")
        {
            // This check runs last, so the PatientNumber setting overrides the century choice; the
            // comparison is exact and case-sensitive.
            patientId = _patientNumber;
        }

        // date format
        _birthDate = XrayUtils.ParseDateToSpecificFormat(_birthDate, "M/dd/yyyy");

        // create clinview.ini
        StringBuilder sb = new();
        // Lines end with \n only. Keys with no value, such as PATMNAME, are still written, so
        // every key is always present.
        sb.Append($"[PracticeManagementInterface]\n");
        sb.Append($"USE_PRACTICE_MANAGEMENT=1\n");
        sb.Append($"PATID={patientId}\n");
        sb.Append($"PATLNAME={_lastName}\n");
        sb.Append($"PATMNAME=\n");
        sb.Append($"PATFNAME={_firstName}\n");
        sb.Append($"PATSOCSEC={socialSecurityNumber}\n");
        sb.Append($"PATBD={_birthDate}\n");
        sb.Append($"PROVIDER1=\n");
        sb.Append($"PROVIDER2=\n");
        sb.Append($"ADDRESS1={_address1}\n");
        sb.Append($"ADDRESS2={_address2}\n");
        sb.Append($"CITY={_city}\n");
        sb.Append($"STATE=\n");
        sb.Append($"ZIP={_zip}\n");
        sb.Append($"HOMEPHONE={_homePhone}\n");
        sb.Append($"WORKPHONE={_workPhone}\n");
        sb.Append($"FAX={_fax}\n");
        sb.Append($"EMAIL1={_email}\n");
        sb.Append($"EMAIL2=\n");

        // WriteAllText replaces any earlier file. Code page 1252 cannot represent every character,
        // and those it cannot hold are replaced when written.
        File.WriteAllText(_transferFolder + @"\" + iniFileName, sb.ToString(), Encoding.GetEncoding(1252));

        // Start process
        XrayUtils.StartProcess(_path, "", true, ProcessWindowStyle.Normal);
    }
}
