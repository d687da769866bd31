/*
 * Back-office contract that adds one free-text journal row from a DTO, returning an int.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Journal.DTO;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.BackOffice.v1
{
    public interface IJournalFreeTextController
    {
        int AddFreeTextRow(JournalFreeTextDTO rowToAdd);
    }
}
