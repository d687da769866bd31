/*
 * Tooth insurance contract that lists NTHF journal entries for a person at a clinic. A flag says
 * whether BankID confirmed the identity.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Journal.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.ToothInsurance.v1
{
    public interface IRecordController
    {
        IEnumerable<NTHFJournalEntryDTO> List(PersonalIdentification personalIdentification, string clinicId, bool bankIdConfirmed);
    }
}
