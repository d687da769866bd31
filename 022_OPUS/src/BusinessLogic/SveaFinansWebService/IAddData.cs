using System;
using System.ServiceModel;
using System.Xml.Serialization;

namespace OPUS.BusinessLogic.SveaFinansWebService
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName = "SveaFinansWebService.IAddData")]
    public interface IAddData {

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/CreateOrder", ReplyAction = "http://tempuri.org/IAddData/CreateOrderResponse")]
        CreateInvoiceResponse CreateOrder(Order order);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/GetVersion", ReplyAction = "http://tempuri.org/IAddData/GetVersionResponse")]
        System.String GetVersion();

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/DeleteOrder", ReplyAction = "http://tempuri.org/IAddData/DeleteOrderResponse")]
        DeleteOrderResponse DeleteOrder(System.String guid, 
                WcfAccessCredentials credentials);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/GetInvoicePdfLink", ReplyAction = "http://tempuri.org/IAddData/GetInvoicePdfLinkResponse")]
        InvoicePdfLinkResponse GetInvoicePdfLink(string providerExternalId, string externalOrderId, WcfAccessCredentials credentials, int linkType);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/CheckOrderStatus", ReplyAction = "http://tempuri.org/IAddData/CheckOrderStatusResponse")]
        CheckOrderStatusResponse CheckOrderStatus(string providerExternalId, string externalOrderId, WcfAccessCredentials credentials);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/AccountBalancing", ReplyAction = "http://tempuri.org/IAddData/AccountBalancingResponse")]
        AccountBalancingResponse AccountBalancing(
            WcfAccessCredentials credentials,
            string providerExternalId,
            System.Nullable<System.DateTime> paymentDate,
            bool newRecordsOnly,
            ReturnFormat format);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/ConfirmDownloadedBatch", ReplyAction = "http://tempuri.org/IAddData/ConfirmDownloadedBatchResponse")]
        ConfirmDownloadedBatchResponse ConfirmDownloadedBatch(
            WcfAccessCredentials credentials,
            string providerExternalId,
            long batchId);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/GetAgreement", ReplyAction = "http://tempuri.org/IAddData/GetAgreementResponse")]
        AgreementResponse GetAgreement(WcfAccessCredentials credentials, string orgNumber);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/GetPrice", ReplyAction = "http://tempuri.org/IAddData/GetPriceResponse")]
        OfferPriceResponse GetPrice(OfferPriceRequest request);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/GetPrices", ReplyAction = "http://tempuri.org/IAddData/GetPricesResponse")]
        OfferPricesResponse GetPrices(OfferPricesRequest request);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/UploadInvoiceCopy", ReplyAction = "http://tempuri.org/IAddData/UploadInvoiceCopyResponse")]
        UploadInvoiceCopyResponse UploadInvoiceCopy(string providerExternalId, string orderExternalId, WcfAccessCredentials credentials, string base64EncodedContent);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/GetInvoiceCopy", ReplyAction = "http://tempuri.org/IAddData/GetInvoiceCopyResponse")]
        GetInvoiceCopyResponse GetInvoiceCopy(string providerExternalId, string orderExternalId, WcfAccessCredentials credentials);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/SellOrder", ReplyAction = "http://tempuri.org/IAddData/SellOrderResponse")]
        SoldOrderResponse SellOrder(SoldOrderRequest soldOrderRequest);

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IAddData/SellOrders", ReplyAction = "http://tempuri.org/IAddData/SellOrdersResponse")]
        SoldOrdersResponse SellOrders(SoldOrdersRequest soldOffersRequest);

    }
}
