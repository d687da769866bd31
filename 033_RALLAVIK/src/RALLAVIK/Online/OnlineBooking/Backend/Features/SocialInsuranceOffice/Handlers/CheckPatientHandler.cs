/*
 * Checks a patient against the social insurance office SOAP service and records the returned
 * details locally. The handler picks the first stored certificate that has not expired and looks
 * up the responsible clinician and clinic number for that certificate's business. It then sends a
 * CheckPatient request with that certificate. If a local patient exists for the SSN, it updates or
 * inserts that patient's SIO row. Each missing prerequisite raises a CoreException, and service
 * errors are mapped to NotFound unless the service reported ServiceUnavailable.
 */
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Backend.Features.SocialInsuranceOffice.Contracts;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Backend.SOAP;
using static Rallavik.Online.OnlineBooking.Commands.SocialInsuranceOffice.CheckPatient;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using Rallavik.i18n;
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Features.SocialInsuranceOffice.Handlers
{
    public class CheckPatientHandler
    {
        private readonly IRallavikDatabaseService _databaseService;
        private readonly ISoapClient _soapClient;

        public CheckPatientHandler(IRallavikDatabaseService databaseService, ISoapClient soapClient)
        {
            _databaseService = databaseService;
            _soapClient = soapClient;
        }

        public Result Handle(Request request)
        {
            var response = new Result();
            var certificates = _databaseService.GetAllSioCertificates();

            // An empty certificate list fails here, before any certificate is converted.
            if (certificates.Count == 0)
            {
                throw new CoreException(Rallavik.i18n.SocialInsuranceOffice.Api_CertificateNotFound);
            }

            // The creation date is passed into every certificate conversion below.
            var databaseCreationDate = _databaseService.GetDatabaseCreationDateTime();

            X509Certificate2 certificate = null;
            Certificate certificateSelected = null;
            // Holds the NotAfter of the last expired certificate examined. For example, if
            // certificates expiring at A and then B are both past, the error message shows B.
            DateTime sioExpirationDate = new DateTime();

            foreach (Certificate certificateDao in certificates)
            {
                var currentSioCertificate = Certificate.ToX509Certificate(certificateDao, databaseCreationDate);

                // Certificates are tried in the order the database service returns them and
                // compared with local time. The first one still valid wins.
                if (currentSioCertificate.NotAfter > DateTime.Now)
                {
                    certificate = currentSioCertificate;
                    certificateSelected = certificateDao;
                    break;
                }

                sioExpirationDate = currentSioCertificate.NotAfter;
            }

            if (certificate == null)
            {
                throw new CoreException(string.Format(Rallavik.i18n.SocialInsuranceOffice.Api_CertificateExpired, sioExpirationDate));
            }

            // BusinessId must be set on the chosen certificate, because .Value on an empty
            // nullable throws InvalidOperationException.
            var sioPerson = _databaseService.GetBusinessResponsibleClinicianSSN(certificateSelected.BusinessId.Value);

            if (sioPerson == null)
            {
                throw new CoreException(Rallavik.i18n.SocialInsuranceOffice.Business_SIO_MissingResponsibleEmployee);
            }

            var clinicSioNumber = _databaseService.GetClinicSioNumber(certificateSelected.BusinessId.Value);

            if (string.IsNullOrWhiteSpace(clinicSioNumber))
            {
                throw new CoreException(Rallavik.i18n.SocialInsuranceOffice.Business_SIO_MissingClinicNumber);
            }

            var payload = new CheckPatientPayload(
                sioPerson,
                clinicSioNumber,
                request.PatientSSN);            

            try
            {
                var treatmentResponse = _soapClient.SendRequest<RALLAVIK.DataAccess.Dental.TandenV5.CheckPatientResponse5Type, CheckPatientResponse>(payload, certificate);
                response.SioPatientDetails = treatmentResponse.Patient;
            }
            catch (CoreException ex)
            {
                // ServiceUnavailable is rethrown unchanged. Any other CoreException keeps its
                // message but becomes NotFound, and exceptions of other types are not caught here.
                if (ex.Code == HttpStatusCode.ServiceUnavailable)
                {
                    throw;
                }

                throw new CoreException(ex.Message, HttpStatusCode.NotFound);
            }

            int? patientId = _databaseService.GetPatientId(request.PatientSSN);

            // When no local patient has this SSN, the remote details are returned without storing
            // anything.
            if (!patientId.HasValue)
            {
                return response;
            }
            
            // Whether an SIO row already exists for the local id decides between update and
            // insert.
            var existingSioPatient = _databaseService.GetSocialInsuranceOfficePatientById(patientId.Value);

            if (existingSioPatient != null)
            {
                // Existing rows are updated from the remote details, with the local id copied
                // onto them.
                response.SioPatientDetails.Id = patientId.Value;
                _databaseService.UpdateSocialInsuranceOfficePatient(response.SioPatientDetails);
            }
            else
            {
                //the local patient id is used for the patient retrieved from the SIO WS
                response.SioPatientDetails.Id = patientId.Value;
                _databaseService.AddNewSocialInsuranceOfficePatient(response.SioPatientDetails);
            }

            return response;
        }
    }
}
