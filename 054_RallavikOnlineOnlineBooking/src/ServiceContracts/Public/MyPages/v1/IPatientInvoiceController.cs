/*
 * My Pages contract that lists a patient's invoices as InvoiceDTO items, with no clinic parameter.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Invoices.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.MyPages.v1
{
    public interface IPatientInvoiceController
    {
        IEnumerable<InvoiceDTO> ListInvoices(PersonalIdentification patientNumber);
    }
}
