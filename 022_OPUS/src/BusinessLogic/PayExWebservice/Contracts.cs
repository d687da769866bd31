// The data contracts and the client of the PayEx invoice service (IAddData) that Reference.cs and IAddData.cs name and
// that stand in no other file: for PayExController, with only the members it reads or sets.
namespace OPUS.BusinessLogic.PayExWebservice
{
    using System.Runtime.Serialization;
    using System.ServiceModel;
    using System.ServiceModel.Channels;

    /// <summary>
    /// The Namespace must match the service's contract namespace exactly; on a mismatch, the
    /// members of a reply are left at their defaults instead of raising an error.
    /// </summary>
    [DataContract(Name = "WcfAccessCredentials", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class WcfAccessCredentials
    {
        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string Password { get; set; }
    }

    [DataContract(Name = "CreateInvoiceResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class CreateInvoiceResponse
    {
        [DataMember]
        public bool Success { get; set; }

        /// <summary>
        /// A plain int, so a reply without ErrorId reads as 0; look at Success first.
        /// </summary>
        [DataMember]
        public int ErrorId { get; set; }

        [DataMember]
        public string ErrorMessage { get; set; }

        [DataMember]
        public string PaymentLink { get; set; }
    }

    /// <summary>
    /// This type's namespace has one more segment than the others in this file, so it cannot share
    /// theirs.
    /// </summary>
    [DataContract(Name = "AccountBalancingResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models.AccountBalancing")]
    public class AccountBalancingResponse
    {
        [DataMember]
        public bool Success { get; set; }

        /// <summary>The payment records as XML; PayExController reads their text with ToString() and loads it.</summary>
        [DataMember]
        public System.Xml.Linq.XElement PaymentRecords { get; set; }
    }

    /// <summary>
    /// These contracts have no members, so a call returning one still fails on a fault, but any
    /// content of its reply is dropped.
    /// </summary>
    [DataContract(Name = "DeleteOrderResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class DeleteOrderResponse
    {
    }

    [DataContract(Name = "InvoicePdfLinkResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class InvoicePdfLinkResponse
    {
    }

    [DataContract(Name = "CheckOrderStatusResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class CheckOrderStatusResponse
    {
    }

    [DataContract(Name = "CheckProviderStatusResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class CheckProviderStatusResponse
    {
    }

    [DataContract(Name = "Provider", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class Provider
    {
    }

    [DataContract(Name = "CreateProviderResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class CreateProviderResponse
    {
    }

    [DataContract(Name = "UpdateProviderResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class UpdateProviderResponse
    {
    }

    [DataContract(Name = "GetProviderResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class GetProviderResponse
    {
    }

    [DataContract(Name = "GetProviderDataResponse", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class GetProviderDataResponse
    {
    }

    /// <summary>The WCF client of IAddData.</summary>
    public partial class AddDataClient : ClientBase<IAddData>, IAddData
    {
        /// <summary>
        /// Binding and address come only from the caller, so no endpoint is read from the config
        /// file; the caller owns the client and must Close or Abort it.
        /// </summary>
        public AddDataClient(Binding binding, EndpointAddress remoteAddress) : base(binding, remoteAddress)
        {
        }

        /// <summary>
        /// Each method forwards its arguments to the channel unchanged, with no checks or retries;
        /// a service fault or transport failure surfaces as the usual WCF exception from that call.
        /// </summary>
        public CreateInvoiceResponse CreateOrder(Order order) { return Channel.CreateOrder(order); }

        public string GetVersion() { return Channel.GetVersion(); }

        public DeleteOrderResponse DeleteOrder(string guid, WcfAccessCredentials credentials) { return Channel.DeleteOrder(guid, credentials); }

        public InvoicePdfLinkResponse GetInvoicePdfLink(string providerExternalId, string externalOrderId, WcfAccessCredentials credentials, int linkType) { return Channel.GetInvoicePdfLink(providerExternalId, externalOrderId, credentials, linkType); }

        public CheckOrderStatusResponse CheckOrderStatus(string providerExternalId, string externalOrderId, WcfAccessCredentials credentials) { return Channel.CheckOrderStatus(providerExternalId, externalOrderId, credentials); }

        /// <summary>
        /// paymentDate may be null; which records that selects, together with newRecordsOnly and
        /// format, is decided by the service.
        /// </summary>
        public AccountBalancingResponse AccountBalancing(WcfAccessCredentials credentials, string providerExternalId, System.Nullable<System.DateTime> paymentDate, bool newRecordsOnly, ReturnFormat format) { return Channel.AccountBalancing(credentials, providerExternalId, paymentDate, newRecordsOnly, format); }

        public CheckProviderStatusResponse CheckProviderStatus(string providerExternalId, WcfAccessCredentials credentials) { return Channel.CheckProviderStatus(providerExternalId, credentials); }

        public CreateProviderResponse CreateProvider(WcfAccessCredentials credentials, Provider provider) { return Channel.CreateProvider(credentials, provider); }

        public UpdateProviderResponse UpdateProvider(WcfAccessCredentials credentials, Provider provider, long providerId) { return Channel.UpdateProvider(credentials, provider, providerId); }

        public GetProviderResponse GetProviders(string orgNumber, WcfAccessCredentials credentials) { return Channel.GetProviders(orgNumber, credentials); }

        public GetProviderDataResponse GetProviderData(string id, int partnerId, WcfAccessCredentials credentials) { return Channel.GetProviderData(id, partnerId, credentials); }

        /// <summary>
        /// agreementDocument travels inside the message as encoded bytes, so its size counts
        /// against the message size limits that the binding and the service enforce.
        /// </summary>
        public UpdateProviderResponse ActivateProvider(WcfAccessCredentials credentials, string providerExternalId, int partnerId, byte[] agreementDocument, bool hasAgreementIssues) { return Channel.ActivateProvider(credentials, providerExternalId, partnerId, agreementDocument, hasAgreementIssues); }
    }
}
