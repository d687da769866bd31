/*
 * Back-office contract that lists a patient's unexported invoices as UnspecifiedInvoiceDTO items.
 * The clinic id is a string here, while GetPayExUnexportedInvoices uses an int.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.BackOffice.v1
{
    using Rallavik.Online.OnlineBooking.Model.Invoices.DTO;
    public interface IUnExportedInvoicesController
    {
        IEnumerable<UnspecifiedInvoiceDTO> GetUnexportedForPatient(PersonalIdentification patientNumber, string clinicId);
    }
}
