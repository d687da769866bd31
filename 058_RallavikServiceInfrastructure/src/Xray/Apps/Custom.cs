/*
 * Launches an external X-ray program after handing it the current patient's data as an XML file.
 * The constructor copies workstation settings and patient fields out of an OpenXRayRequest, and
 * Start reads them back. Start builds a CustomLink document with a host and link header
 * (workstation name, start mode, which identifier is unique, current local date and time) and a
 * patient and provider section. It writes the document as RallavikData.xml in ISO-8859-1, then
 * runs the configured command with no arguments, so the file is already in place when the program
 * opens.
 */
using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Text;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class Custom : IXrayApp
{
    /// <summary>
    /// Command that Start runs to launch the X-ray program, always with an empty argument string.
    /// </summary>
    private string _path;

    /// <summary>
    /// Directory that receives RallavikData.xml; null or empty means the system temp directory.
    /// </summary>
    private string _folder;

    private string _workStationName;

    /// <summary>
    /// Only the exact, case-sensitive value "Background" selects background mode; anything else,
    /// null included, gives Foreground.
    /// </summary>
    private string _startMode;

    /// <summary>
    /// Only the exact value "SSN" makes SSN the unique identifier; every other value gives PatID.
    /// </summary>
    private string _typeOfPatientId;

    private bool _century;

    private bool _hyphen;

    private string _patientNumber;

    private string _patientSsn;

    private string _lastName;

    private string _firstName;

    /// <summary>
    /// Overwritten by Start with the yyyy-MM-dd form before it is written to the file.
    /// </summary>
    private string _birthDate;

    private string _sex;

    private string _address1;

    private string _address2;

    private string _zip;

    private string _city;

    private string _country;

    private string _homePhone;

    private string _workPhone;

    private string _mobilePhone;

    private string _fax;

    private string _email;

    private string _regDate;

    /// <summary>
    /// Expected as a date and a time separated by one space; Start splits it into ModDate and
    /// ModTime.
    /// </summary>
    private string _modifiedDate;

    /// <summary>
    /// Expected as exactly three space-separated parts in the order title, first name, last name.
    /// </summary>
    private string _employee;

    /// <summary>
    /// Pass in the OpenXRayRequest settings
    /// </summary>
    /// <param name="openXRayRequest"></param>
    public Custom(OpenXRayRequest openXRayRequest)
    {
        // Values are only copied here; nothing is checked until Start uses them.
        _path = openXRayRequest.XRaySettings.Command;
        _folder = openXRayRequest.XRaySettings.Folder;
        _workStationName = openXRayRequest.XRaySettings.WorkStationName;
        _startMode = openXRayRequest.XRaySettings.StartMode;
        _typeOfPatientId = openXRayRequest.XRaySettings.TypeOfPatientId;
        _century = openXRayRequest.XRaySettings.UseCenturyForPatientId;
        _hyphen = openXRayRequest.XRaySettings.UseHyphenInPatientId;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _patientSsn = openXRayRequest.Patient.SSN;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
        _birthDate = openXRayRequest.Patient.BirthDate;
        _sex = openXRayRequest.Patient.Sex;
        _address1 = openXRayRequest.Patient.Address1;
        _address2 = openXRayRequest.Patient.Address2;
        _zip = openXRayRequest.Patient.PostalCode;
        _city = openXRayRequest.Patient.City;
        _country = openXRayRequest.Patient.Country;
        _homePhone = openXRayRequest.Patient.HomePhone;
        _workPhone = openXRayRequest.Patient.WorkPhone;
        _mobilePhone = openXRayRequest.Patient.MobilePhone;
        _fax = openXRayRequest.Patient.Fax;
        _email = openXRayRequest.Patient.Email;
        _regDate = openXRayRequest.Patient.RegDate;
        _modifiedDate = openXRayRequest.Patient.ModifiedDate;
        _employee = openXRayRequest.Patient.Provider;
    }
    /// <summary>
    /// Starts the xray with the patient info
    /// </summary>
    public void Start()
    {
        string mode = "Foreground";
        if (_startMode == "Background")
        {
            mode = "Background";
        }
        string uniqueId = "PatID";
        if (_typeOfPatientId == "SSN")
        {
            uniqueId = "SSN";
        }
        // A single DateTime.Now read feeds both Date and Time, so they describe the same instant.
        DateTime now = DateTime.Now;
        string date = now.ToString("dd.MM.yyyy");
        string time = now.ToString("HH:mm:ss");
        _birthDate = XrayUtils.ParseDateToSpecificFormat(_birthDate, "yyyy-MM-dd");
        // "Title First Last" splits into [Title, First, Last]; fewer than three parts makes the
        // provider lines throw IndexOutOfRangeException, and a double space yields an empty part
        // that shifts the mapping.
        string[] employeeNameParts = _employee.Split(' ');
        // "date time" splits into [date, time]; without a space the ModTime line throws
        // IndexOutOfRangeException, and a null value throws NullReferenceException here.
        string[] modifiedDateParts = _modifiedDate.Split(' ');
        StringBuilder stringBuilder = new StringBuilder();
        // The declared encoding matches the ISO-8859-1 encoding used when the file is written, and
        // every inserted value passes through XrayUtils.ReplaceXmlCharacters first.
        stringBuilder.AppendLine("<?xml version=\"1.0\" encoding=\"ISO-8859-1\"?>");
        stringBuilder.AppendLine("<CustomLink Version=\"1.3\">");
        stringBuilder.AppendLine("<AppData>");
        stringBuilder.AppendLine("<Host>");
        stringBuilder.AppendLine($"<Name>{XrayUtils.ReplaceXmlCharacters(_workStationName)}</Name>");
        // Host IP and window handle are fixed values, not read from the request.
        stringBuilder.AppendLine("<IP>127.0.0.1</IP>");
        stringBuilder.AppendLine("<RallavikHWnd>0</RallavikHWnd>");
        stringBuilder.AppendLine("</Host>");
        stringBuilder.AppendLine("<Link>");
        stringBuilder.AppendLine("<Name>IbLink</Name>");
        stringBuilder.AppendLine($"<Mode>{XrayUtils.ReplaceXmlCharacters(mode)}</Mode>");
        stringBuilder.AppendLine($"<UniqueID>{XrayUtils.ReplaceXmlCharacters(uniqueId)}</UniqueID>");
        stringBuilder.AppendLine($"<Date>{XrayUtils.ReplaceXmlCharacters(date)}</Date>");
        stringBuilder.AppendLine($"<Time>{XrayUtils.ReplaceXmlCharacters(time)}</Time>");
        stringBuilder.AppendLine("</Link>");
        stringBuilder.AppendLine("</AppData>");
        stringBuilder.AppendLine("<RallavikData>");
        stringBuilder.AppendLine("<Patient>");
        // PatID always carries the customer number and SSN always carries the SSN; the UniqueID
        // element tells the reader which one identifies the patient.
        stringBuilder.AppendLine($"<PatID>{XrayUtils.ReplaceXmlCharacters(_patientNumber)}</PatID>");
        stringBuilder.AppendLine($"<Name>{XrayUtils.ReplaceXmlCharacters(_lastName)}</Name>");
        stringBuilder.AppendLine($"<FirstName>{XrayUtils.ReplaceXmlCharacters(_firstName)}</FirstName>");
        stringBuilder.AppendLine($"<BirthDate>{XrayUtils.ReplaceXmlCharacters(_birthDate)}</BirthDate>");
        stringBuilder.AppendLine($"<SSN>{XrayUtils.ReplaceXmlCharacters(_patientSsn)}</SSN>");
        stringBuilder.AppendLine($"<RegDate>{XrayUtils.ReplaceXmlCharacters(_regDate)}</RegDate>");
        stringBuilder.AppendLine($"<ModDate>{XrayUtils.ReplaceXmlCharacters(modifiedDateParts[0])}</ModDate>");
        stringBuilder.AppendLine($"<ModTime>{XrayUtils.ReplaceXmlCharacters(modifiedDateParts[1])}</ModTime>");
        stringBuilder.AppendLine($"<Gender>{XrayUtils.ReplaceXmlCharacters(_sex)}</Gender>");
        stringBuilder.AppendLine($"<Address1>{XrayUtils.ReplaceXmlCharacters(_address1)}</Address1>");
        stringBuilder.AppendLine($"<Address2>{XrayUtils.ReplaceXmlCharacters(_address2)}</Address2>");
        stringBuilder.AppendLine($"<PostalCode>{XrayUtils.ReplaceXmlCharacters(_zip)}</PostalCode>");
        stringBuilder.AppendLine($"<PostalOffice>{XrayUtils.ReplaceXmlCharacters(_city)}</PostalOffice>");
        stringBuilder.AppendLine($"<CountryCode>{XrayUtils.ReplaceXmlCharacters(_country)}</CountryCode>");
        stringBuilder.AppendLine($"<PhoneHome>{XrayUtils.ReplaceXmlCharacters(_homePhone)}</PhoneHome>");
        stringBuilder.AppendLine($"<PhoneWork>{XrayUtils.ReplaceXmlCharacters(_workPhone)}</PhoneWork>");
        stringBuilder.AppendLine($"<Mobile>{XrayUtils.ReplaceXmlCharacters(_mobilePhone)}</Mobile>");
        stringBuilder.AppendLine($"<Fax>{XrayUtils.ReplaceXmlCharacters(_fax)}</Fax>");
        stringBuilder.AppendLine($"<Email>{XrayUtils.ReplaceXmlCharacters(_email)}</Email>");
        stringBuilder.AppendLine("</Patient>");
        stringBuilder.AppendLine("<Provider>");
        // Name takes the third part and FirstName the second, so "Dr First Last" gives Title Dr,
        // Name Last, FirstName First.
        stringBuilder.AppendLine($"<Title>{XrayUtils.ReplaceXmlCharacters(employeeNameParts[0])}</Title>");
        stringBuilder.AppendLine($"<Name>{XrayUtils.ReplaceXmlCharacters(employeeNameParts[2])}</Name>");
        stringBuilder.AppendLine($"<FirstName>{XrayUtils.ReplaceXmlCharacters(employeeNameParts[1])}</FirstName>");
        stringBuilder.AppendLine("</Provider>");
        stringBuilder.AppendLine("</RallavikData>");
        stringBuilder.AppendLine("</CustomLink>");
        string xmlPath = _folder;
        // Folder "C:\Xray" becomes "C:\Xray\RallavikData.xml" and "C:\Xray\" gets no second
        // backslash; the temp path already ends with a separator, so nothing is added there.
        if (string.IsNullOrEmpty(_folder))
        {
            xmlPath = Path.GetTempPath() + "RallavikData.xml";
        }
        else
        {
            xmlPath = (xmlPath.EndsWith('\\') ? (xmlPath + "RallavikData.xml") : (xmlPath + "\\RallavikData.xml"));
        }
        string contents = stringBuilder.ToString();
        // Replaces any earlier file, and it must finish before the launch below so the program
        // reads the new data.
        File.WriteAllText(xmlPath, contents, Encoding.GetEncoding("ISO-8859-1"));
        XrayUtils.StartProcess(_path, "", useShellExecute: true, ProcessWindowStyle.Normal);
    }
}
