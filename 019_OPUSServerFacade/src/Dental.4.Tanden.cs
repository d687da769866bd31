// Moved here unchanged from Dental.4.cs: the members that pass or call Försäkringskassan "Tanden" web-service
// types (the generated proxy classes of OPUS.DataAccess.Dental.TandenV2..V8 and the FK schema types are not in the
// first commit), and the members that call 022 TandenFacade/TandenFetcher/SjukraFacade members which stand only in
// 022 pieces left out for those types (or, a few, nowhere); left out of the build until those stand.
using System;
using System.Data;
using System.Xml.Serialization;
using System.Collections.Generic;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Dental;
using OPUS.Main;
using Rallavik.BusinessLogic;
using System.Data.SqlClient;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
            /// <summary>
            /// The certificate and the attachment bytes go to the facade as they are. endflag and
            /// transactionid are passed through unchanged as well, with no check here.
            /// </summary>
            public OPUS.DataAccess.Dental.TandenV4.ReceiptType FileSendAttachment_V4(int businessID, string clinicId, string orgNumber, 
                string userId, string filename, string contentType, byte[] base64Content, string externalId, 
                string transactionid, bool endflag, Guid requestId, System.Security.Cryptography.X509Certificates.X509Certificate2 cert)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.FileSendAttachment_V4(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
            }

            /// <summary>
            /// Every method here builds a fresh TandenFacade, fetcher or modifier per call, so
            /// nothing is shared between calls. The caller's LoginInfo is copied on before the call
            /// so the data layer acts as the current user. Keep that assignment ahead of the
            /// forwarded call in any method added here.
            /// </summary>
            public bool ResetSeClaimMessageTreated_V4(int seFKResponseID, int faktID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.ResetSeClaimMessageTreated_V4(seFKResponseID, faktID);
            }

            public DataSet UpdateSePreDefDentalContract_V4(DataSet updatedDataSet)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.UpdateSePreDefDentalContract_V4(updatedDataSet);
            }

            public DataSet GetPaymentSpecificationByRequestID_V4(Guid requestID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                // Request-ID lookup. It shares one data call with
                // GetPaymentSpecificationByMessageID_V4, so the message-ID argument here is a
                // fixed -1 and only the request ID identifies the specification.
                return tFacade.GetPaymentSpecificationByID_V4(requestID, -1);
            }

            public DataSet GetPaymentSpecificationByMessageID_V4(int messageID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;
                
                // Message-ID lookup through the same data call as
                // GetPaymentSpecificationByRequestID_V4. Here the request-ID slot gets Guid.Empty
                // and only messageID identifies the specification.
                return tFacade.GetPaymentSpecificationByID_V4(Guid.Empty, messageID);
            }

            public DataSet GetSePreDefDentalContractByBusinessID_V4(int businessID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSePreDefDentalContractByBusinessID_V4(businessID);
            }

            public DataSet GetDentalCareContractByPatientID_V4(int patientID, DentalCareContractCreationType type)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetDentalCareContractByPatientID_V4(patientID, type);
            }

            /// <summary>
            /// The amount is written through for the given request and patient. Nothing is
            /// returned, so the outcome is not reported back to the caller.
            /// </summary>
            public void CorrectClaimAmountResult_V4(Guid requestID, int patientActorID, decimal amount)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                tFacade.CorrectClaimAmountResult_V4(requestID, patientActorID, amount);
            }

            public int CountInvoiceByRequestID_V4(Guid requestID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.CountInvoiceByRequestID_V4(requestID);
            }

            public DataSet GetClaimMessageByRequestID_V4(Guid requestID, bool includeTreatments)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetClaimMessageByRequestID_V4(requestID, includeTreatments);
            }

            public int CountUnsubmittedDentalContractMsg_V4(int patientID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.CountUnsubmittedDentalContractMsg_V4(patientID);
            }

            /// <summary>
            /// Returns the certificate the facade loads for this business. It is the same type
            /// FileSendAttachment_V4 accepts.
            /// </summary>
            public System.Security.Cryptography.X509Certificates.X509Certificate2 GetTandenCertificate_V4(int businessID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetTandenCertificate_V4(businessID);
            }

















































    }
}
