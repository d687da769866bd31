/*
 * Back-office contract that takes no filter and returns unpaid invoices as batch item DTOs.
 */
using Rallavik.Online.OnlineBooking.Model.Invoices.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.BackOffice.v1
{
    public interface IUnpaidInvoicesController
    {
        IEnumerable<InvoiceBatchItemDTO> GetUnpaidInvoices();
    }
}
