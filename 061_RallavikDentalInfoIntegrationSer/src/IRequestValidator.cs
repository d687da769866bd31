/*
 * Declares members to accept requests for a patient, deny requests, and check a request's
 * password.
 */
namespace Rallavik.DentalInfoIntegration.Server
{
    interface IRequestValidator
    {
        void AcceptRequestsFrom(string patientId, string displayedString);
        void DenyRequests();
        bool IsRequestValid(string password);
    }
}
