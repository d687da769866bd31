/*
 * My Pages contract that lists a patient's quotes. clinicId defaults to null, so callers may omit
 * it.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.MyPages.v1
{
    public interface IQuoteController
    {
        IEnumerable<QuoteDTO> GetPatientQuotes(PersonalIdentification personalNumber, string clinicId = null);
    }
}
