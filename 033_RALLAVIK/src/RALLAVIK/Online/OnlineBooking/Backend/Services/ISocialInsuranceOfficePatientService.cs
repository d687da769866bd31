/*
 * Declares get-by-ID, add, update and delete operations for SocialInsuranceOfficePatient records;
 * the get returns the record, while the three writes return nothing.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public interface ISocialInsuranceOfficePatientService
    {
        SocialInsuranceOfficePatient GetSioPatientById(int id);

        void AddNewSioPatient(SocialInsuranceOfficePatient newSioPatient);
        void UpdateSioPatient(SocialInsuranceOfficePatient sioPatient);
        void DeleteSioPatient(SocialInsuranceOfficePatient sioPatient);
    }
}
