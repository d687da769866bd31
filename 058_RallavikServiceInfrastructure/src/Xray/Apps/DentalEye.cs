/*
 * Opens a patient in a dental imaging program through its COM automation object, using patient
 * details copied from the request. The constructor snapshots the fields; Start initialises the COM
 * object, looks the patient up by SSN, then adds or updates the record depending on the match
 * count, and finally asks the program to show that patient's images. Nothing happens if the SSN is
 * blank or more than one match comes back.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class DentalEye : IXrayApp
{
    private readonly string? _patientSsn;
    /// <summary>
    /// These fields are not readonly because they are passed by ref to the COM methods, which C#
    /// forbids for readonly fields outside a constructor.
    /// </summary>
    private string? _firstName;
    private string? _lastName;
    private string? _sex;
    private readonly string? _address1;
    private readonly string? _address2;
    private readonly string? _city;
    private readonly string? _zip;
    private string? _homePhone;
    private string? _workPhone;
    private string? _mobilePhone;
    private string? _email;
    private string? _birthDate;

    public DentalEye(OpenXRayRequest openXRayRequest)
    {
        _patientSsn = openXRayRequest.Patient.SSN;
        _firstName = openXRayRequest.Patient.FirstName;
        _lastName = openXRayRequest.Patient.LastName;
        _sex = openXRayRequest.Patient.Sex;
        _address1 = openXRayRequest.Patient.Address1;
        _address2 = openXRayRequest.Patient.Address2;
        _city = openXRayRequest.Patient.City;
        _zip = openXRayRequest.Patient.PostalCode;
        _homePhone = openXRayRequest.Patient.HomePhone;
        _workPhone = openXRayRequest.Patient.WorkPhone;
        _mobilePhone = openXRayRequest.Patient.MobilePhone;
        _email = openXRayRequest.Patient.Email;
        _birthDate = openXRayRequest.Patient.BirthDate;
    }

    public void Start()
    {
        if (string.IsNullOrWhiteSpace(_patientSsn))
        {
            return;
        }

        // Instantiate DELink object
        dynamic deLink = Activator.CreateInstance(Type.GetTypeFromProgID("DELink.Appl"));

        // Call InitApplication method
        deLink.InitApplication("", "", "");

        // Address parts are joined with newlines in the order address1, address2, zip, city; a
        // null part becomes an empty line.
        var address = $"{_address1}\n{_address2}\n{_zip}\n{_city}";

        // Look up the patient so you know if the patient exists
        var patientSsn = _patientSsn.Substring(2);
        // The first two characters of the SSN are dropped, and that shortened value is used in
        // every later call; the SSN needs at least two characters or Substring throws. The
        // returned count picks the branch below.
        var count = deLink.FindPatient(ref patientSsn, ref _firstName, ref _lastName);

        // Add a new patient since the patient does not exist
        if (count == 0)
        {
            // Add the patient
            deLink.AddPatient(
                ref patientSsn,
                ref _firstName,
                ref _lastName,
                ref _sex,
                ref address,
                ref _homePhone,
                ref _workPhone,
                ref _mobilePhone,
                ref _email,
                ref _birthDate,
                string.Empty);
        }
        // Update the patient since the patient already exists
        else if (count == 1)
        {
            deLink.ChangePatient(
                ref patientSsn,
                ref _firstName,
                ref _lastName,
                ref _sex,
                ref address,
                ref _homePhone,
                ref _workPhone,
                ref _mobilePhone,
                ref _email,
                ref _birthDate,
                string.Empty);
        }
        else
        {
            // Any count other than 0 or 1 exits without adding, changing or showing anything.
            return;
        }

        // Kept in a local because ref arguments need a variable.
        var closeWhenFinished = 1;
        // Show patient picture
        deLink.ShowPatientEx(
            ref patientSsn,
            ref closeWhenFinished);
    }
}
