/*
 * Declares the business-layer pair for PayEx SMS data: fetching the record for an invoice id and
 * recording a click on it.
 */
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using Rallavik.Online.OnlineBooking.Model.PayEx;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public interface IPayExSmsController
    {
        PayExSms GetPayExSms(int invoiceId);

        void SetSmsClick(int invoiceId);
    }
}
