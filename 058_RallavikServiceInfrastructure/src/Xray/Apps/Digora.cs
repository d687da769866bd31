/*
 * Opens a patient in the Digora client through late-bound COM automation created from the
 * "Digora.Patient" ProgID. The patient is first looked up by a code: the personal number when
 * TypeOfPatientId is "SSN", otherwise the customer number. If the lookup does not find the
 * patient, the name is set and OpenPatient is called again with its second argument true, after
 * which PatientInfo is shown. A result of 987 stops everything before any second call.
 */
using Microsoft.CSharp.RuntimeBinder;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using System;
using System.Text.Json;

namespace Rallavik.Service.Infrastructure.Xray.Apps
{
    public class Digora : IXrayApp
    {
        private readonly string _typeOfPatientId;

        private readonly string _patientNumber;

        private readonly string _patientSsn;

        private readonly string _lastName;

        private readonly string _firstName;


        /// <summary>
        /// Copies the request values into fields so Start depends only on this object's own state.
        /// </summary>
        public Digora(OpenXRayRequest openXRayRequest)
        {
            _typeOfPatientId = openXRayRequest.XRaySettings.TypeOfPatientId;

            _patientNumber = openXRayRequest.Patient.CustomerNumber;
            _patientSsn = openXRayRequest.Patient.SSN;
            _lastName = openXRayRequest.Patient.LastName;
            _firstName = openXRayRequest.Patient.FirstName;
        }


        public void Start()
        {
            // dynamic is needed because the COM type is resolved only at runtime, and every member
            // below is bound by name when it is called.
            dynamic digApp = Activator.CreateInstance(Type.GetTypeFromProgID("Digora.Patient"));
            digApp.bFocusToDFW = true;
            // The name stays empty during the lookups so that only strPatientCode identifies the
            // patient, and it is filled in only for the final OpenPatient(false, true) call.
            digApp.strPatientName = string.Empty;
            int iRes;
            // True means the patient was found, so it selects PatientInfo directly instead of the
            // create path.
            bool openPatientSecondTime = false;

            if (_typeOfPatientId == "SSN")
            {
                // skicka med personnumret utan de två första siffrorna
                string pnr = _patientSsn.Substring(2);

                digApp.strPatientCode = pnr;
                iRes = digApp.OpenPatient(false, false);
                // On 989 the shortened number is retried in full, and any other first result
                // counts as found.
                if (iRes == 989)
                {
                    // prova att skicka med hela personnumret
                    digApp.strPatientCode = _patientSsn;
                    iRes = digApp.OpenPatient(false, false);
                    // Only a second 989 leaves the flag false and falls through to the name-based
                    // call.
                    if (iRes != 989)
                        openPatientSecondTime = true;
                    else
                        openPatientSecondTime = false;
                }
                else
                    openPatientSecondTime = true;
            }
            else
            {
                // skicka med patientnummer
                digApp.strPatientCode = _patientNumber;
                iRes = digApp.OpenPatient(false, false);
                // 0 means patient was found
                if (iRes == 0)
                    openPatientSecondTime = true;
            }

            // 987 means no connection to Digora
            if (iRes == 987)
                return;

            // patient was not found, prepare for new patient
            if (!openPatientSecondTime)
            {
                digApp.strPatientName = _lastName + " " + _firstName;
                // Runs only when neither lookup found the patient, and PatientInfo follows only if
                // this call returns 0.
                iRes = digApp.OpenPatient(false, true);
                if (iRes == 0)
                {
                    iRes = digApp.PatientInfo();
                }
            }
            // patient was found
            else
            {
                iRes = digApp.PatientInfo();
            }
        }
        
    }
}
