/*
 * Groups a request that carries a patient's personal identification with a result that carries
 * that patient's details from the social insurance office.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands.SocialInsuranceOffice
{
    public class CheckPatient
    {
        public class Request : SioRequest
        {
            public PersonalIdentification PatientSSN { get; set; }
        }

        public class Result : SioResponse
        {
            public SocialInsuranceOfficePatient SioPatientDetails { get; set; }
        }
    }
}
