/*
 * Builds an XML record of the workstation, patient and provider from an OpenXRayRequest, saves it
 * as OpusData.xml, and then launches the configured ImageBank command. The constructor copies
 * settings and patient fields into private fields. Start reads those fields and normalises the
 * start mode, identifier type and dates. It passes each value through ReplaceXmlCharacters, writes
 * the file in Latin-1, and only then starts the process, so the launched program finds the file
 * already in place.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Diagnostics;
using System.Text;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

/// <summary>
/// Represents the ImageBank XRay application handler.
/// </summary>
public class ImageBank : IXrayApp
{
    #region Variables

    /// <summary>
    /// _path holds the command that Start launches; _folder selects where OpusData.xml is written.
    /// </summary>
    private string _path;
    private string _folder;
    private string _station;
    private string _startMode;
    private string _typeOfPatientId;

    private string _patientNumber;
    private string _patientSsn;
    private string _lastName;
    private string _firstName;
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
    /// _modifiedDate must hold a date and a time separated by a space; Start splits it into ModDate
    /// and ModTime.
    /// </summary>
    private string _modifiedDate;
    /// <summary>
    /// _employee is read as three space-separated parts: title, first name, last name.
    /// </summary>
    private string _employee;

    #endregion

    #region Constructors

    /// <summary>
    /// Initializes a new instance of the <see cref="ImageBank"/> class.
    /// </summary>
    /// <param name="openXRayRequest">XRay launch request with appsettings and patient context.</param>
    public ImageBank(OpenXRayRequest openXRayRequest)
    {
        // The constructor only copies values without validating them, so malformed text fails
        // later, in Start.
        _path = openXRayRequest.XRaySettings.Command;
        _folder = openXRayRequest.XRaySettings.Folder;
        _station = openXRayRequest.XRaySettings.WorkStationName;
        _startMode = openXRayRequest.XRaySettings.StartMode;
        _typeOfPatientId = openXRayRequest.XRaySettings.TypeOfPatientId;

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

    #endregion

    #region Interface methods

    /// <summary>
    /// Starts the XRay Software ImageBank.
    /// </summary>
    public void Start()
    {
        string startMode;
        // Only the exact, case-sensitive text Background selects background mode; anything else,
        // null included, gives Foreground.
        if (_startMode == "Background")
            startMode = "Background";
        else
            startMode = "Foreground";

        string xraySoftwareId;
        // Likewise only the exact text SSN maps to SSN; every other value maps to PatID.
        if (_typeOfPatientId == "SSN")
            xraySoftwareId = "SSN";
        else
            xraySoftwareId = "PatID";

        // Date and time are the workstation's local time, from one clock read.
        DateTime now = DateTime.Now;
        string workStationDate = now.ToString("dd.MM.yyyy");
        string workStationTime = now.ToString("HH:mm:ss");
        // Start overwrites the _birthDate field with the reformatted value, so a second call
        // reformats already converted text.
        _birthDate = _birthDate.ParseDateToSpecificFormat("yyyy-MM-dd");
        // Index 2 is read later, so the provider text needs at least three space-separated parts
        // or Start throws IndexOutOfRangeException; any extra parts are ignored.
        string[] splittedEmployee = _employee.Split(' ');
        // A modified date with no space yields one element, and reading index 1 then throws.
        string[] splittedModifiedDate = _modifiedDate.Split(' ');

        StringBuilder data = new();
        // The declared encoding is ISO-8859-1, and the file is written with the same encoding.
        data.AppendLine("<?xml version=\"1.0\" encoding=\"ISO-8859-1\"?>");
        data.AppendLine("<CustomLink Version=\"1.3\">");
        data.AppendLine("<AppData>");
        data.AppendLine("<Host>");
        data.AppendLine($"<Name>{_station.ReplaceXmlCharacters()}</Name>");
        // The host IP and OpusHWnd are fixed values, not taken from the request.
        data.AppendLine("<IP>127.0.0.1</IP>");
        data.AppendLine("<OpusHWnd>0</OpusHWnd>");
        data.AppendLine("</Host>");
        data.AppendLine("<Link>");
        data.AppendLine("<Name>IbLink</Name>");
        data.AppendLine($"<Mode>{startMode.ReplaceXmlCharacters()}</Mode>");
        data.AppendLine($"<UniqueID>{xraySoftwareId.ReplaceXmlCharacters()}</UniqueID>");
        data.AppendLine($"<Date>{workStationDate.ReplaceXmlCharacters()}</Date>");
        data.AppendLine($"<Time>{workStationTime.ReplaceXmlCharacters()}</Time>");
        data.AppendLine("</Link>");
        data.AppendLine("</AppData>");
        data.AppendLine("<OpusData>");
        data.AppendLine("<Patient>");
        data.AppendLine($"<PatID>{_patientNumber.ReplaceXmlCharacters()}</PatID>");
        data.AppendLine($"<Name>{_lastName.ReplaceXmlCharacters()}</Name>");
        data.AppendLine($"<FirstName>{_firstName.ReplaceXmlCharacters()}</FirstName>");
        data.AppendLine($"<BirthDate>{_birthDate.ReplaceXmlCharacters()}</BirthDate>");
        data.AppendLine($"<SSN>{_patientSsn.ReplaceXmlCharacters()}</SSN>");
        data.AppendLine($"<RegDate>{_regDate.ReplaceXmlCharacters()}</RegDate>");
        // For modified text of the form "D T", ModDate receives D and ModTime receives T; a third
        // part would be dropped.
        data.AppendLine($"<ModDate>{splittedModifiedDate[0].ReplaceXmlCharacters()}</ModDate>");
        data.AppendLine($"<ModTime>{splittedModifiedDate[1].ReplaceXmlCharacters()}</ModTime>");
        data.AppendLine($"<Gender>{_sex.ReplaceXmlCharacters()}</Gender>");
        data.AppendLine($"<Address1>{_address1.ReplaceXmlCharacters()}</Address1>");
        data.AppendLine($"<Address2>{_address2.ReplaceXmlCharacters()}</Address2>");
        data.AppendLine($"<PostalCode>{_zip.ReplaceXmlCharacters()}</PostalCode>");
        data.AppendLine($"<PostalOffice>{_city.ReplaceXmlCharacters()}</PostalOffice>");
        data.AppendLine($"<CountryCode>{_country.ReplaceXmlCharacters()}</CountryCode>");
        data.AppendLine($"<PhoneHome>{_homePhone.ReplaceXmlCharacters()}</PhoneHome>");
        data.AppendLine($"<PhoneWork>{_workPhone.ReplaceXmlCharacters()}</PhoneWork>");
        data.AppendLine($"<Mobile>{_mobilePhone.ReplaceXmlCharacters()}</Mobile>");
        data.AppendLine($"<Fax>{_fax.ReplaceXmlCharacters()}</Fax>");
        data.AppendLine($"<Email>{_email.ReplaceXmlCharacters()}</Email>");
        data.AppendLine("</Patient>");
        data.AppendLine("<Provider>");
        // For provider text "Title First Last", Title gets Title, Name gets index 2 (Last) and
        // FirstName gets index 1 (First), so the indexes appear out of order here to match that
        // layout.
        data.AppendLine($"<Title>{splittedEmployee[0].ReplaceXmlCharacters()}</Title>");
        data.AppendLine($"<Name>{splittedEmployee[2].ReplaceXmlCharacters()}</Name>");
        data.AppendLine($"<FirstName>{splittedEmployee[1].ReplaceXmlCharacters()}</FirstName>");
        data.AppendLine("</Provider>");
        data.AppendLine("</OpusData>");
        data.AppendLine("</CustomLink>");

        string path;
        // A null or empty folder falls back to the user's temp directory, whose path already ends
        // in a separator; otherwise a backslash is added only when missing, so C:\Data and
        // C:\Data\ both give C:\Data\OpusData.xml.
        if (string.IsNullOrEmpty(_folder))
            path = System.IO.Path.GetTempPath() + "OpusData.xml";
        else
            path = _folder.EndsWith('\\') ? _folder + "OpusData.xml" : _folder + "\\OpusData.xml";

        string value = data.ToString();
        // File.WriteAllText replaces any existing file at this path, and characters that Latin-1
        // cannot represent are substituted rather than stored.
        File.WriteAllText(path, value, Encoding.Latin1);

        // The launch comes after the write so the program can read the file at startup; no
        // arguments are passed, so the file's location is not handed to the command.
        XrayUtils.StartProcess(_path, "", true, ProcessWindowStyle.Normal);
    }
    #endregion
}
