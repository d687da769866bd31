/*
 * My Pages contract that lists mouth status entries for a person. The caller passes a flag saying
 * whether BankID confirmed the identity.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Mouth.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.MyPages.v1
{
    public interface IMouthStatusController
    {
        IEnumerable<MouthStatusDTO> GetMouthStatus(PersonalIdentification identification, bool bankIdConfirmed);
    }
}
