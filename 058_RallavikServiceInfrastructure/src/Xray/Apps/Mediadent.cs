/*
 * Opens a patient's picture library in Mediadent through late-bound COM automation. The
 * constructor copies the folder, patient number, names and provider. Start derives a library path
 * from them and creates the base folder if needed. It then creates the Mediadent.Application
 * object and passes it the path, the patient name and the practitioner name.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

/// <summary>
/// Represents the Mediadent XRay application handler.
/// </summary>
public class Mediadent : IXrayApp
{
    #region Variables
    private string _folder;
    private string _patientNumber;
    private string _lastName;
    private string _firstName;
    private string _employee;
    #endregion

    #region Constructors

    /// <summary>
    /// Initializes a new instance of the <see cref="Mediadent"/> class.
    /// </summary>
    /// <param name="openXRayRequest">XRay launch request with appsettings and patient context.</param>
    public Mediadent(OpenXRayRequest openXRayRequest)
    {
        _folder = openXRayRequest.XRaySettings.Folder;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
        _employee = openXRayRequest.Patient.Provider;
    }

    #endregion

    #region Interface methods

    /// <summary>
    /// Starts the XRay Software Mediadent. Prepare patient folder.
    /// </summary>
    public void Start()
    {
        // With no folder configured, this null or empty value is what OleLoadPicLib receives.
        var folderPath = _folder;

        if (!string.IsNullOrEmpty(_folder))
        {
            if (!Directory.Exists(_folder))
                Directory.CreateDirectory(_folder);

            // An empty last name makes this index throw; the derived path has the form
            // base\letter.med\number, and only the base folder is created here.
            var firstLetterOfLastName = _lastName[0];
            folderPath = _folder + "\\" + firstLetterOfLastName.ReplaceCapitalSwedenNorwayLetters() + ".med";

            // Padding and then keeping the last eight characters gives a fixed width: 1234 becomes
            // 00001234, while 123456789 keeps only 23456789.
            _patientNumber = "000000000" + _patientNumber;
            var patientNumberBasedOnStandard = _patientNumber.Substring(_patientNumber.Length - 8, 8);
            folderPath += "\\" + patientNumberBasedOnStandard;
        }

        // If Mediadent.Application is not registered, GetTypeFromProgID returns null and
        // CreateInstance throws ArgumentNullException.
        dynamic mediadent = Activator.CreateInstance(Type.GetTypeFromProgID("Mediadent.Application")!)!;
        mediadent.OleLoadPicLib(folderPath);
        mediadent.OleSetPatientName(_lastName + " " + _firstName);
        mediadent.OleSetPracticionnerName(_employee);
    }

    #endregion
}
