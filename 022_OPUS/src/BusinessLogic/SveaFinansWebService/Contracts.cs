// The data contracts and the client of the Svea Finans invoice service (IAddData) that IAddData.cs names and that
// stand in no other file: for SveaFinansController, with only the members it reads or sets (the types of the order
// members as in the PayEx reference of the same service, PayExWebservice/Reference.cs).
namespace OPUS.BusinessLogic.SveaFinansWebService
{
    using System.Runtime.Serialization;
    using System.ServiceModel;
    using System.ServiceModel.Channels;

    /// <summary>
    /// The credentials travel in two ways: inside Order for CreateOrder, and as a separate argument
    /// for most other AddDataClient calls. With no Order set, Name is written before Password.
    /// </summary>
    [DataContract(Name = "WcfAccessCredentials", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class WcfAccessCredentials
    {
        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string Password { get; set; }
    }

    /// <summary>
    /// The members have no Order, so DataContractSerializer writes them alphabetically, not as
    /// declared. CheckoutType comes out before Customer, for example, because "Ch" sorts before
    /// "Cu".
    /// </summary>
    [DataContract(Name = "Order", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class Order
    {
        [DataMember]
        public Customer Customer { get; set; }

        [DataMember]
        public string CheckoutType { get; set; }

        /// <summary>
        /// With a nullable member, null goes out as a nil element, which the service can tell apart
        /// from 0. Plain value members such as PrintType are always sent.
        /// </summary>
        [DataMember]
        public System.Nullable<int> DaysUntilDue { get; set; }

        [DataMember]
        public string ExternalInvoiceId { get; set; }

        [DataMember]
        public string ExternalKid { get; set; }

        [DataMember]
        public string ExternalOrderId { get; set; }

        [DataMember]
        public System.Nullable<System.DateTime> InvoiceDate { get; set; }

        [DataMember]
        public System.Nullable<int> InvoiceDelivery { get; set; }

        [DataMember]
        public System.Nullable<decimal> InvoiceFee { get; set; }

        [DataMember]
        public System.Nullable<bool> IsSecure { get; set; }

        /// <summary>
        /// OrderRows is an array. A null array is sent as nil, while an empty array is sent as an
        /// empty element.
        /// </summary>
        [DataMember]
        public OrderRow[] OrderRows { get; set; }

        /// <summary>
        /// PrintType is a plain int, so when it is never set the service receives 0.
        /// </summary>
        [DataMember]
        public int PrintType { get; set; }

        [DataMember]
        public string ProviderExternalId { get; set; }

        /// <summary>
        /// CreateOrder takes only the Order, so this member is where its credentials travel.
        /// </summary>
        [DataMember]
        public WcfAccessCredentials WcfAccessCredentials { get; set; }
    }

    /// <summary>
    /// The members are declared in the same alphabetical order that DataContractSerializer writes
    /// them. IsCompany is a plain bool and is always sent, as false when not set.
    /// </summary>
    [DataContract(Name = "Customer", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class Customer
    {
        [DataMember]
        public string CompanyName { get; set; }

        [DataMember]
        public string ExternalCustomerId { get; set; }

        [DataMember]
        public string FirstName { get; set; }

        [DataMember]
        public bool IsCompany { get; set; }

        [DataMember]
        public string LastName { get; set; }

        [DataMember]
        public string Locality { get; set; }

        [DataMember]
        public string NationalIdNumber { get; set; }

        [DataMember]
        public string Phone { get; set; }

        [DataMember]
        public string Street { get; set; }

        [DataMember]
        public string ZipCode { get; set; }
    }

    [DataContract(Name = "OrderRow", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class OrderRow
    {
        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public string ExternalOrderRowId { get; set; }

        [DataMember]
        public string Name { get; set; }

        /// <summary>
        /// NumberOfUnits and PricePerUnit are decimals, which keep values such as 1.5 units or
        /// 99.90 exact, with no binary rounding.
        /// </summary>
        [DataMember]
        public decimal NumberOfUnits { get; set; }

        [DataMember]
        public string OrderRowDocumentId { get; set; }

        [DataMember]
        public decimal PricePerUnit { get; set; }

        [DataMember]
        public bool PricePerUnitWithVat { get; set; }

        /// <summary>
        /// VatPercent holds whole percents only, for example 25, and is sent as nil when null.
        /// </summary>
        [DataMember]
        public System.Nullable<int> VatPercent { get; set; }
    }

    /// <summary>
    /// Nothing in AddDataClient reads Success or ErrorId, so the caller has to check Success before
    /// using PaymentLink.
    /// </summary>
    [DataContract(Name = "CreateInvoiceResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class CreateInvoiceResponse
    {
        [DataMember]
        public bool Success { get; set; }

        [DataMember]
        public int ErrorId { get; set; }

        [DataMember]
        public string ErrorMessage { get; set; }

        [DataMember]
        public string PaymentLink { get; set; }
    }

    /// <summary>
    /// The delete, balancing and batch-confirm responses share the same Success, ErrorId and
    /// ErrorMessage members.
    /// </summary>
    [DataContract(Name = "DeleteOrderResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class DeleteOrderResponse
    {
        [DataMember]
        public bool Success { get; set; }

        [DataMember]
        public int ErrorId { get; set; }

        [DataMember]
        public string ErrorMessage { get; set; }
    }

    [DataContract(Name = "AccountBalancingResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class AccountBalancingResponse
    {
        [DataMember]
        public bool Success { get; set; }

        [DataMember]
        public int ErrorId { get; set; }

        [DataMember]
        public string ErrorMessage { get; set; }

        /// <summary>
        /// PaymentRecords holds the records as a raw XmlElement that the caller parses. Its form
        /// follows the ReturnFormat passed to AccountBalancing.
        /// </summary>
        [DataMember]
        public System.Xml.XmlElement PaymentRecords { get; set; }
    }

    [DataContract(Name = "ConfirmDownloadedBatchResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class ConfirmDownloadedBatchResponse
    {
        [DataMember]
        public bool Success { get; set; }

        [DataMember]
        public int ErrorId { get; set; }

        [DataMember]
        public string ErrorMessage { get; set; }
    }

    [DataContract(Name = "CheckOrderStatusResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class CheckOrderStatusResponse
    {
    }

    [DataContract(Name = "InvoicePdfLinkResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class InvoicePdfLinkResponse
    {
    }

    [DataContract(Name = "AgreementResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class AgreementResponse
    {
    }

    [DataContract(Name = "OfferPriceRequest", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class OfferPriceRequest
    {
    }

    [DataContract(Name = "OfferPriceResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class OfferPriceResponse
    {
    }

    [DataContract(Name = "OfferPricesRequest", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class OfferPricesRequest
    {
    }

    [DataContract(Name = "OfferPricesResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class OfferPricesResponse
    {
    }

    [DataContract(Name = "UploadInvoiceCopyResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class UploadInvoiceCopyResponse
    {
    }

    [DataContract(Name = "GetInvoiceCopyResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class GetInvoiceCopyResponse
    {
    }

    [DataContract(Name = "SoldOrderRequest", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class SoldOrderRequest
    {
    }

    [DataContract(Name = "SoldOrderResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class SoldOrderResponse
    {
    }

    [DataContract(Name = "SoldOrdersRequest", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class SoldOrdersRequest
    {
    }

    [DataContract(Name = "SoldOrdersResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class SoldOrdersResponse
    {
    }

    /// <summary>The WCF client of IAddData.</summary>
    public partial class AddDataClient : ClientBase<IAddData>, IAddData
    {
        /// <summary>
        /// This is the only constructor. Nothing is read from configuration, so the caller supplies
        /// both the binding and the endpoint address.
        /// </summary>
        public AddDataClient(Binding binding, EndpointAddress remoteAddress) : base(binding, remoteAddress)
        {
        }

        /// <summary>
        /// Every method is a one-line pass-through to Channel. CreateOrder is the one that carries
        /// its credentials inside the Order rather than as an argument.
        /// </summary>
        public CreateInvoiceResponse CreateOrder(Order order) { return Channel.CreateOrder(order); }

        public string GetVersion() { return Channel.GetVersion(); }

        public DeleteOrderResponse DeleteOrder(string guid, WcfAccessCredentials credentials) { return Channel.DeleteOrder(guid, credentials); }

        public InvoicePdfLinkResponse GetInvoicePdfLink(string providerExternalId, string externalOrderId, WcfAccessCredentials credentials, int linkType) { return Channel.GetInvoicePdfLink(providerExternalId, externalOrderId, credentials, linkType); }

        public CheckOrderStatusResponse CheckOrderStatus(string providerExternalId, string externalOrderId, WcfAccessCredentials credentials) { return Channel.CheckOrderStatus(providerExternalId, externalOrderId, credentials); }

        /// <summary>
        /// paymentDate is nullable and is sent as nil when null. newRecordsOnly and format go to
        /// the service unchanged.
        /// </summary>
        public AccountBalancingResponse AccountBalancing(WcfAccessCredentials credentials, string providerExternalId, System.Nullable<System.DateTime> paymentDate, bool newRecordsOnly, ReturnFormat format) { return Channel.AccountBalancing(credentials, providerExternalId, paymentDate, newRecordsOnly, format); }

        /// <summary>
        /// batchId is a long and is passed as is.
        /// </summary>
        public ConfirmDownloadedBatchResponse ConfirmDownloadedBatch(WcfAccessCredentials credentials, string providerExternalId, long batchId) { return Channel.ConfirmDownloadedBatch(credentials, providerExternalId, batchId); }

        public AgreementResponse GetAgreement(WcfAccessCredentials credentials, string orgNumber) { return Channel.GetAgreement(credentials, orgNumber); }

        public OfferPriceResponse GetPrice(OfferPriceRequest request) { return Channel.GetPrice(request); }

        public OfferPricesResponse GetPrices(OfferPricesRequest request) { return Channel.GetPrices(request); }

        /// <summary>
        /// The content must already be Base64 text, because this method sends the string without
        /// encoding it.
        /// </summary>
        public UploadInvoiceCopyResponse UploadInvoiceCopy(string providerExternalId, string orderExternalId, WcfAccessCredentials credentials, string base64EncodedContent) { return Channel.UploadInvoiceCopy(providerExternalId, orderExternalId, credentials, base64EncodedContent); }

        public GetInvoiceCopyResponse GetInvoiceCopy(string providerExternalId, string orderExternalId, WcfAccessCredentials credentials) { return Channel.GetInvoiceCopy(providerExternalId, orderExternalId, credentials); }

        public SoldOrderResponse SellOrder(SoldOrderRequest soldOrderRequest) { return Channel.SellOrder(soldOrderRequest); }

        public SoldOrdersResponse SellOrders(SoldOrdersRequest soldOffersRequest) { return Channel.SellOrders(soldOffersRequest); }
    }
}
