/*
 * My Pages contract that returns a patient's journal printout as a sequence of
 * JournalPrintoutRowDTO rows.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Journal.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.MyPages.v1
{
    public interface IRecordPrintoutController
    {
        IEnumerable<JournalPrintoutRowDTO> GetPatientJournalPrintout(PersonalIdentification personalNumber);
    }
}
