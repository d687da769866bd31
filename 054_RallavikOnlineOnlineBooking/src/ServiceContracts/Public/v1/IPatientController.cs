/*
 * Public contract to look up a patient by identification, or to add one. Adding takes a string
 * clinic id and an int clinician id.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;
using System;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.v1
{
    public interface IPatientController
    {
        PatientDTO GetPatient(PersonalIdentification personIdentification);

        PatientDTO AddPatient(String clinicID, System.Int32 clinicianID, PatientDTO patient);


    }
}
