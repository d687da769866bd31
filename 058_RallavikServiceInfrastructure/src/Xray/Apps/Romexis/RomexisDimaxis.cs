/*
 * Opens a patient in Romexis through PmBridge. The constructor copies the patient data and
 * converts the SSN for Germany. Start launches the bridge, looks the patient up under several ID
 * variants, updates or creates the record, then applies the configured start mode.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Globalization;

namespace Rallavik.Service.Infrastructure.Xray.Apps.Romexis;

public class RomexisDimaxis : IXrayApp
{
    private string _startMode;
    private string _patientSsn;
    private string _patientNumber;
    private string _lastName;
    private string _firstName;
    private string _birthDate;
    private string _gender;
    private string _employee;

    public RomexisDimaxis(OpenXRayRequest openXRayRequest)
    {
        _startMode = openXRayRequest.XRaySettings.StartMode;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _patientSsn = GetSsnForCountry(openXRayRequest.Patient.SSN, openXRayRequest.Patient.BirthDate);
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
        _birthDate = openXRayRequest.Patient.BirthDate;
        _gender = openXRayRequest.Patient.Sex;
        _employee = openXRayRequest.Patient.Provider;
    }

    public void Start()
    {
        // The value returned by DxStart2 is discarded; the bridge is started before any patient
        // call is made.
        RomexisApi.StartApplication();

        var imagesCount = new ImageCount();
        var found = false;
        // Variants are tried in order, and the first one that SelectPatient answers with 0 wins.
        // For SSN '19800101-1234' the tries are '19800101-1234', '198001011234', '800101-1234',
        // '8001011234', then the customer number.
        var patientId = _patientNumber;
        if (RomexisApi.SelectPatient(_patientSsn, ref imagesCount) == 0)
        {
            found = true;
            patientId = _patientSsn;
        }
        else if (RomexisApi.SelectPatient(_patientSsn.Replace("-", ""), ref imagesCount) == 0)
        {
            found = true;
            patientId = _patientSsn.Replace("-", "");
        }
        else if (_patientSsn.Length >= 2 && RomexisApi.SelectPatient(_patientSsn.Substring(2), ref imagesCount) == 0)
        {
            found = true;
            patientId = _patientSsn.Substring(2);
        }
        else if (_patientSsn.Length >= 2 && RomexisApi.SelectPatient(_patientSsn.Substring(2).Replace("-", ""), ref imagesCount) == 0)
        {
            found = true;
            patientId = _patientSsn.Substring(2).Replace("-", "");
        }
        else if (RomexisApi.SelectPatient(_patientNumber, ref imagesCount) == 0)
        {
            found = true;
            patientId = _patientNumber;
        }

        // The birth date is normalized to yyyyMMdd and sent as null-terminated ASCII, the byte
        // form the PmBridge imports take; _birthDate itself is overwritten.
        _birthDate = XrayUtils.ParseDateToSpecificFormat(_birthDate, "yyyyMMdd");
        var birthDate = System.Text.Encoding.ASCII.GetBytes(_birthDate + "\0");

        if (found)
        {
            RomexisApi.UpdatePatient(System.Text.Encoding.ASCII.GetBytes(patientId + "\0"), _lastName, _firstName, birthDate, _employee, _gender);
        }
        else
        {
            // New records are keyed by _patientSsn, never by the customer number.
            RomexisApi.CreatePatient(System.Text.Encoding.ASCII.GetBytes(_patientSsn + "\0"), _lastName, _firstName, birthDate, _employee, _gender);
        }

        // Start modes map to window and image calls; any mode not listed leaves the bridge with
        // the patient selected and nothing more.
        switch (_startMode)
        {
            case "Background":
                RomexisApi.SetAlwaysOnTop(0);
                break;
            case "BackgroundPreview":
                RomexisApi.SetAlwaysOnTop(1);
                break;
            case "S":
                RomexisApi.SetAlwaysOnTop(0);
                RomexisApi.SelectImage();
                break;
            case "R0":
                RomexisApi.SetImageRetrievalWindowSize(0);
                RomexisApi.SetAlwaysOnTop(1);
                break;
            case "E0":
                RomexisApi.SetAlwaysOnTop(0);
                RomexisApi.CaptureImage(RomexisApi.DX_IT_PAN);
                break;
            case "E2":
                RomexisApi.SetAlwaysOnTop(0);
                RomexisApi.CaptureImage(RomexisApi.DX_IT_INTRA);
                break;
            case "E3":
                RomexisApi.SetAlwaysOnTop(0);
                RomexisApi.CaptureImage(RomexisApi.DX_IT_INTRACAM);
                break;
        }
    }

    /// <summary>
    /// For Germany, rewrites 'yyyyMMdd-suffix' as 'ddMMyy suffix', so '19800115-123' gives '150180
    /// 123'. If the first part is not yyyyMMdd, the birth date is tried as yyMMdd with the same
    /// suffix, and if both fail the result is empty. A suffix is kept only when the SSN has exactly
    /// one dash, so '19800115' gives '150180 ' with a trailing space.
    /// </summary>
    private string GetSsnForCountry(string ssn, string birthDate)
    {
        if (CountrySettings.Current.Value != Country.Germany)
        {
            return ssn;
        }

        string[] parts = ssn.Split('-');
        var firstPart = parts.Length >= 1 ? parts[0] : string.Empty;
        var secondPart = parts.Length == 2 ? parts[1] : string.Empty;
        if (DateTime.TryParseExact(firstPart, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out var dateInSsn))
        {
            return $"{dateInSsn.ToString("ddMMyy")} {secondPart}";
        }

        if (DateTime.TryParseExact(birthDate, "yyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out var dateInProperty))
        {
            return $"{dateInProperty.ToString("ddMMyy")} {secondPart}";
        }

        return string.Empty;
    }
}
