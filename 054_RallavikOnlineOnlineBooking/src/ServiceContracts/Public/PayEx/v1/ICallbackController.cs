/*
 * Async PayEx callback contract. The database Guid and invoice id come in as arguments and also as
 * fields of the callback body.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.PayEx;
using System;
using System.Threading.Tasks;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.PayEx.v1
{
    public interface ICallbackController
    {
        Task<int> PostCallback(Guid databaseId, int invoiceId, PayExCheckoutCallback callback);
    }
}
