// The service contract (IUSDFService) and the data contracts of the Credicare portal service that PortalWebService.cs
// and Reference*.cs name and that stand in no other file: for USDFServiceClient (the operations it forwards) and
// CredicareController (which sends the claims as XML text it builds itself, so the contract classes carry no members
// that it reads or sets).
namespace OPUS.BusinessLogic.CredicareWebService
{
    using System.Runtime.Serialization;
    using System.ServiceModel;

    [ServiceContract(ConfigurationName = "CredicareWebService.IUSDFService")]
    public interface IUSDFService
    {
        [OperationContract]
        string UploadClaims(string xml);

        [OperationContract]
        UploadReceipt UploadClaimsFromInvoiceInfo(InvoiceInfo invoiceInfo);

        [OperationContract]
        string CancelInvoice(string referenceNo);

        [OperationContract]
        string RePrintInvoice(string referenceNo);

        [OperationContract]
        string[] GetRemitFileList();

        [OperationContract]
        string GetRemitFileByName(string fileName);

        [OperationContract]
        string[] GetImportReceiptFileList();

        [OperationContract]
        string[] GetImportReceiptFileListByDateRange(string fromDate, string toDate);

        [OperationContract]
        string GetImportReceiptFileByName(string fileName);

        [OperationContract]
        InvoiceImportReceiptInfo GetImportReceiptInfoFileByName(string fileName);
    }

    [DataContract(Name = "UploadReceipt", Namespace = "http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects.ImportStatus")]
    public class UploadReceipt
    {
    }

    [DataContract(Name = "InvoiceImportReceiptInfo", Namespace = "http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects.ImportStatus")]
    public class InvoiceImportReceiptInfo
    {
    }

    [DataContract(Name = "Checksums", Namespace = "http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects")]
    public class Checksums
    {
    }

    [DataContract(Name = "IItem", Namespace = "http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects")]
    public class IItem
    {
    }

    [DataContract(Name = "Address", Namespace = "http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects")]
    public class Address
    {
    }
}
