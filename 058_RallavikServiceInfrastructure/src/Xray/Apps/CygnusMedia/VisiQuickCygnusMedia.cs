/*
 * Opens the imaging application for one patient. The constructor copies the patient and setting
 * values from the request. Start picks the customer number as the person id when TypeOfPatientId
 * is exactly "PatientNumber", and the SSN otherwise. It then launches the application and sends a
 * newpat command with fields 100 (id), 101 (first name) and 102 (last name). For example, id 123,
 * Ann, Lee gives "%VQCMD%=newpat|100~123|101~Ann|102~Lee".
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;

namespace Rallavik.Service.Infrastructure.Xray.Apps.CygnusMedia
{
    public class VisiQuickCygnusMedia : IXrayApp
    {
        private string _typeOfPatientId;
        private string _patientSsn;
        private string _patientNumber;
        private string _lastName;
        private string _firstName;

        public VisiQuickCygnusMedia(OpenXRayRequest openXRayRequest)
        {
            _typeOfPatientId = openXRayRequest.XRaySettings.TypeOfPatientId;
            _patientSsn = openXRayRequest.Patient.SSN;
            _patientNumber = openXRayRequest.Patient.CustomerNumber;
            _lastName = openXRayRequest.Patient.LastName;
            _firstName = openXRayRequest.Patient.FirstName;
        }

        public void Start()
        {
            string personId = _patientSsn;

            if (_typeOfPatientId == "PatientNumber")
            {
                personId = _patientNumber;
            }
            CygnusMediaApi.StartApplication();
            CygnusMediaApi.SelectPatient($"%VQCMD%=newpat|100~{personId}|101~{_firstName}|102~{_lastName}");
        }
    }
}
