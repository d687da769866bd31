/*
 * Opens a patient in a COM application created from the ProgID "CDR.Application" through
 * late-bound dynamic calls. FindAndOpenPatient looks the patient up by customer number or by SSN,
 * shows the exam document on a match, and in "Normal" start mode creates a new exam when no match
 * is found; Start calls SetUserCtrl only when that returns true.
 */
using Microsoft.CSharp.RuntimeBinder;
using Microsoft.VisualBasic;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class Onepix : IXrayApp
{
    private readonly string _startMode;
    private readonly string _patientSsn;
    private readonly string _patientNumber;
    /// <summary>
    /// Not readonly because LoadExam takes the names by ref, which C# does not allow for a readonly
    /// field outside the constructor.
    /// </summary>
    private string _firstName;
    private string _lastName;
    private readonly string _typeOfPatientId;
    public Onepix(OpenXRayRequest openXRayRequest)
    {
        _startMode = openXRayRequest.XRaySettings.StartMode;
        _patientSsn = openXRayRequest.Patient.SSN;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _firstName = openXRayRequest.Patient.FirstName;
        _lastName = openXRayRequest.Patient.LastName;
        _typeOfPatientId = openXRayRequest.XRaySettings.TypeOfPatientId;
    }
    public void Start()
    {
        dynamic app = Activator.CreateInstance(Type.GetTypeFromProgID("CDR.Application"));
        var vendorApp = FindAndOpenPatient(app);
        if (vendorApp)
        {
            app.SetUserCtrl();
        }
    }
    private bool FindAndOpenPatient(dynamic vendorApp)
    {
        string? sPatient;
        dynamic retVal;
        var hExamDoc = vendorApp.CreateExamDocument();
        if (_typeOfPatientId == "PatientNumber")
        {
            sPatient = _patientNumber;
            retVal = hExamDoc.LoadPatient("", "", ref sPatient);
        }
        else
        {
            // The SSN is tried first without its first two characters, e.g. "195001011234" becomes
            // "5001011234"; an SSN shorter than two characters makes Substring throw.
            sPatient = _patientSsn.Substring(2);
            retVal = hExamDoc.LoadPatient("", "", ref sPatient);
            if (retVal)
            {
                hExamDoc.Visible = true;
                return true;
            }
            sPatient = _patientSsn;
            retVal = hExamDoc.LoadPatient("", "", ref sPatient);
        }
        if (retVal)
        {
            hExamDoc.Visible = true;
            return true;
        }
        if (_startMode == "Normal")
        {
            hExamDoc.LoadExam(ref _lastName, ref _firstName, ref sPatient, 0);
            hExamDoc.Visible = true;
            return true;
        }
        // The patient was neither found nor created, so the application is closed and Start skips
        // SetUserCtrl.
        vendorApp.Quit();
        return false;
    }
}
