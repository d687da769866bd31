// The SOAP types and the client of the Payzmart service (soapFunctionsPort) that soapFunctionsPort.cs names and that
// stand in no other file: for PayzmartController, with only the members it reads or sets. The client wraps each call
// in its request/response message as the port's operations take them.
namespace OPUS.BusinessLogic.PayzmartWebService
{
    using System.ServiceModel;
    using System.ServiceModel.Channels;
    using System.Xml.Serialization;

    /// <summary>
    /// XmlType is read by XmlSerializer, under which public properties are written as elements in
    /// declared order, so reordering them changes the message; this WcfAccessCredentials is a
    /// distinct type from the same-named class in the other invoice namespace.
    /// </summary>
    [XmlType(Namespace = "https://api.payzmart.se/server")]
    public class WcfAccessCredentials
    {
        public string Name { get; set; }

        public string Password { get; set; }
    }

    [XmlType(Namespace = "https://api.payzmart.se/server")]
    public class Order
    {
        public string CheckoutType { get; set; }

        public Customer Customer { get; set; }

        /// <summary>
        /// Value-type members such as DaysUntilDue, InvoiceDate and InvoiceDelivery are always
        /// present, so an unset one goes out as 0 or as DateTime's minimum value.
        /// </summary>
        public int DaysUntilDue { get; set; }

        public string ExternalInvoiceId { get; set; }

        public string ExternalKid { get; set; }

        public string ExternalOrderId { get; set; }

        public System.DateTime InvoiceDate { get; set; }

        public int InvoiceDelivery { get; set; }

        /// <summary>
        /// A float keeps only about seven significant digits, so large amounts with decimals cannot
        /// be held exactly.
        /// </summary>
        public System.Nullable<float> InvoiceFee { get; set; }

        public OrderRow[] OrderRows { get; set; }

        public int PrintType { get; set; }

        public string ProviderExternalId { get; set; }

        public WcfAccessCredentials WcfAccessCredentials { get; set; }
    }

    [XmlType(Namespace = "https://api.payzmart.se/server")]
    public class Customer
    {
        public string CompanyName { get; set; }

        public string Email { get; set; }

        public string ExternalCustomerId { get; set; }

        public string FirstName { get; set; }

        /// <summary>
        /// IsCompany is a string, not a bool; whatever text is set is sent as it stands.
        /// </summary>
        public string IsCompany { get; set; }

        public string LastName { get; set; }

        public string Locality { get; set; }

        public string NationalIdNumber { get; set; }

        public string Phone { get; set; }

        public string Street { get; set; }

        public string ZipCode { get; set; }
    }

    [XmlType(Namespace = "https://api.payzmart.se/server")]
    public class OrderRow
    {
        public string Description { get; set; }

        public string ExternalOrderRowId { get; set; }

        public string Name { get; set; }

        public int NumberOfUnits { get; set; }

        public float PricePerUnit { get; set; }

        public bool PricePerUnitWithVat { get; set; }

        public string Unit { get; set; }

        /// <summary>
        /// VatPercent holds a whole percent in an int, e.g. 25, so a fractional rate cannot be
        /// expressed.
        /// </summary>
        public int VatPercent { get; set; }
    }

    [XmlType(Namespace = "https://api.payzmart.se/server")]
    public class InvoicePaymentStatus
    {
        /// <summary>
        /// Success is nullable, so a reply without it reads as null, which is distinct from false.
        /// </summary>
        public System.Nullable<bool> Success { get; set; }

        public System.Nullable<int> ErrorId { get; set; }

        public string ErrorMessage { get; set; }

        public string PaymentLink { get; set; }
    }

    [XmlType(Namespace = "https://api.payzmart.se/server")]
    public class AccountBalancing
    {
        public WcfAccessCredentials Credentials { get; set; }

        public string ProviderExternalId { get; set; }
    }

    [XmlType(Namespace = "https://api.payzmart.se/server")]
    public class AccountBalancingResponse
    {
        public System.Nullable<bool> Success { get; set; }

        /// <summary>
        /// PaymentRecords is plain text here, unlike the XElement in the other invoice service's
        /// balancing reply.
        /// </summary>
        public string PaymentRecords { get; set; }
    }

    /// <summary>
    /// IsWrapped puts the body in one CreateOrder element in this namespace; the member carries no
    /// Name, so its element takes the field name, order.
    /// </summary>
    [MessageContract(WrapperName = "CreateOrder", WrapperNamespace = "https://api.payzmart.se/server", IsWrapped = true)]
    public class CreateOrderRequest
    {
        [MessageBodyMember(Namespace = "https://api.payzmart.se/server", Order = 0)]
        public Order order;

        /// <summary>
        /// The parameterless constructor lets the message be created empty when it is read.
        /// </summary>
        public CreateOrderRequest()
        {
        }

        public CreateOrderRequest(Order order)
        {
            this.order = order;
        }
    }

    [MessageContract(WrapperName = "CreateOrderResponse", WrapperNamespace = "https://api.payzmart.se/server", IsWrapped = true)]
    public class CreateOrderResponse
    {
        [MessageBodyMember(Namespace = "https://api.payzmart.se/server", Order = 0)]
        public InvoicePaymentStatus result;
    }

    [MessageContract(WrapperName = "AccountBalancing", WrapperNamespace = "https://api.payzmart.se/server", IsWrapped = true)]
    public class AccountBalancingRequest
    {
        [MessageBodyMember(Namespace = "https://api.payzmart.se/server", Order = 0)]
        public AccountBalancing request;

        public AccountBalancingRequest()
        {
        }

        public AccountBalancingRequest(AccountBalancing request)
        {
            this.request = request;
        }
    }

    /// <summary>
    /// The 1 suffix keeps this message wrapper apart from the AccountBalancingResponse body type;
    /// on the wire, the wrapper element is still named AccountBalancingResponse.
    /// </summary>
    [MessageContract(WrapperName = "AccountBalancingResponse", WrapperNamespace = "https://api.payzmart.se/server", IsWrapped = true)]
    public class AccountBalancingResponse1
    {
        [MessageBodyMember(Namespace = "https://api.payzmart.se/server", Order = 0)]
        public AccountBalancingResponse result;
    }

    /// <summary>The WCF client of soapFunctionsPort.</summary>
    public partial class soapFunctionsPortClient : ClientBase<soapFunctionsPort>, soapFunctionsPort
    {
        public soapFunctionsPortClient(Binding binding, EndpointAddress remoteAddress) : base(binding, remoteAddress)
        {
        }

        /// <summary>
        /// The explicit implementation is what the channel sees and speaks in message types; the
        /// public overload below hides the wrapping from callers.
        /// </summary>
        CreateOrderResponse soapFunctionsPort.CreateOrder(CreateOrderRequest request)
        {
            return Channel.CreateOrder(request);
        }

        public InvoicePaymentStatus CreateOrder(Order order)
        {
            // The cast reaches the explicit implementation, which the class does not expose under
            // its own name; .result is null when the reply holds no result element.
            return ((soapFunctionsPort)this).CreateOrder(new CreateOrderRequest(order)).result;
        }

        AccountBalancingResponse1 soapFunctionsPort.AccountBalancing(AccountBalancingRequest request)
        {
            return Channel.AccountBalancing(request);
        }

        public AccountBalancingResponse AccountBalancing(AccountBalancing request)
        {
            // Works as CreateOrder does: it wraps the request, calls through the channel and
            // unwraps result.
            return ((soapFunctionsPort)this).AccountBalancing(new AccountBalancingRequest(request)).result;
        }
    }
}
