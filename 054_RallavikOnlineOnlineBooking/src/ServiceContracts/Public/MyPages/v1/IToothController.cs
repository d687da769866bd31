/*
 * My Pages contract that lists the treatments of one tooth number for a person. A flag says
 * whether BankID confirmed the identity.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Mouth.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.MyPages.v1
{
    public interface IToothController
    {
        IEnumerable<ToothTreatmentDTO> GetToothTreatments(PersonalIdentification identification, int toothnumber, bool bankIdConfirmed);
    }
}
