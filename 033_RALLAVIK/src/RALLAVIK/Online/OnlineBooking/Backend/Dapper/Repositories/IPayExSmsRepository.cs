/*
 * Declares data access for PayEx SMS records, both keyed by invoice id: read one record, or mark
 * one as clicked.
 */
using Rallavik.Online.OnlineBooking.Model.Invoices;
using Rallavik.Online.OnlineBooking.Model.PayEx;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IPayExSmsRepository
    {
        PayExSms GetPayExSms(int invoiceId);

        void SetSmsClicked(int invoiceId);
    }
}
