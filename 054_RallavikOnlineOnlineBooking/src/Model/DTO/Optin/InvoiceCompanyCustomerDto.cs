namespace Rallavik.Online.OnlineBooking.Model.DTO.Optin
{
    /// <summary>
    /// The invoice's company customer (RallavikCustomerInvoiceDto.CustomerActor), the one type of the
    /// Optin DTO namespace its callers import; they read none of its members.
    /// </summary>
    public class InvoiceCompanyCustomerDto
    {
    }
}
