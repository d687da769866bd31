// Moved here unchanged from Dental.3.cs: the members that pass or call Försäkringskassan "Tanden" web-service
// types (the generated proxy classes of OPUS.DataAccess.Dental.TandenV2..V8 and the FK schema types are not in the
// first commit), and the members that call 022 TandenFacade/TandenFetcher/SjukraFacade members which stand only in
// 022 pieces left out for those types (or, a few, nowhere); left out of the build until those stand.
using System;
using System.Collections.Generic;
using System.Data;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
        /// <summary>
        /// The certificate and requestId are passed through unchanged. endflag is forwarded as
        /// given to the data layer.
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV3.ReceiptType FileSendAttachment_V3(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, System.Security.Cryptography.X509Certificates.X509Certificate2 cert)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.FileSendAttachment_V3(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
        }

        public DataSet ProcessDentalCareContractResponses_V3(int businessID, string clinicID)
        {
            // Each call creates its own TandenFacade, so no data-layer state is shared between
            // calls. LoginInfo is copied in before the call so the work runs under the current
            // login.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.ProcessDentalCareContractResponses_V3(businessID, clinicID);
        }

        public void TandenStatisticalVisitRequest_V3(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, DataSet dataset)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.TandenStatisticalVisitRequest_V3(strUserSSN, businessID, organizationNo, clinicID, country, displayedPersonalNo, euCertificate, passportNo, row, dataset);
        }

        /// <summary>
        /// The caller owns the connection and transaction, so commit and rollback stay with the
        /// caller. Because both are passed by ref, the data layer can give back different objects.
        /// Read the variables again after the call instead of using copies taken before it.
        /// </summary>
        public DataSet TandenReverseAndSaveClaimRequest_V3(string strUserSSN, int businessID, string organizationNumber, DataSet dsToReverse, ref System.Data.SqlClient.SqlConnection sqlCon, ref System.Data.SqlClient.SqlTransaction trans)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenReverseAndSaveClaimRequest_V3(strUserSSN, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
        }

        /// <summary>
        /// certExpireDate and certificateInfo are filled through ref by the data layer. The bool
        /// result comes straight from GetCertificateInfo_V4.
        /// </summary>
        public bool TandenGetCertificateInfo_V4(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.GetCertificateInfo_V4(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
        }

        public virtual DataSet TandenCheckPatients_V4(string strUserSSN, int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenCheckPatients_V4(strUserSSN, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }

        /// <summary>
        /// override34 is forwarded as given. This method checks one patient, while the overloads of
        /// TandenCheckPatients_V4 check several.
        /// </summary>
        public DataSet TandenCheckPatient_V4(string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override34)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenCheckPatient_V4(strUserSSN, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override34);
        }

        public DataSet TandenRegisterPatient_V4(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenRegisterPatient_V4(businessID, strUserSSN, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// diagnosisList is passed with the contract row. The returned Guid identifies this
        /// submission when the response is fetched.
        /// </summary>
        public Guid TandenSubmitDentalCareContract_V4(DataRow contractRow, System.Collections.Generic.List<string> diagnosisList, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenSubmitDentalcareContract_V4(contractRow, diagnosisList, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        public DataSet TandenSaveDentalCareContract_V4(DataSet dsToSave)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.SaveDentalCareContract_V4(dsToSave);
        }

        public Guid TandenTestConnectivity_V4(string strUserSSN, int businessID, string organizationNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenTestConnectivity_V4(strUserSSN, businessID, organizationNo);
        }

        /// <summary>
        /// There are three overloads. This one has no requestID and returns an int.
        /// </summary>
        public int TandenGetMessage_V4(string strUserSSN, int businessID, string organizationNumber, string clinicID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenGetMessage_V4(strUserSSN, businessID, organizationNumber, clinicID);
        }

        /// <summary>
        /// Takes a requestID and returns an int, like the overload without one.
        /// </summary>
        public int TandenGetMessage_V4(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenGetMessage_V4(strUserSSN, businessID, organizationNumber, clinicID, requestID);
        }

        /// <summary>
        /// Only this overload returns an FKResponseResultType. saveToDB is passed through to decide
        /// persistence in the data layer.
        /// </summary>
        public OPUS.Main.FKResponseResultType TandenGetMessage_V4(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID, bool saveToDB)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenGetMessage_V4(strUserSSN, businessID, organizationNumber, clinicID, requestID, saveToDB);
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // Each Get*Response_V4 method reads stored responses for the given business only.
            return tandenFacade.GetPreAssessmentClaimResponse_V4(businessID);
        }

        public DataSet TandenGetPreAssessmentSTBResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetPreAssessmentSTBResponse_V4(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetTestRoundTripResponse_V4(businessID);
        }

        public DataSet TandenGetErrorResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetErrorResponse_V4(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // The data-layer method has "Notification" in its name, which this facade method does
            // not.
            return tandenFacade.GetSubscriptionDentalCareNotificationResponse_V4(businessID);
        }

        public DataSet TandenGetPaymentSpecificationResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetPaymentSpecificationResponse_V4(businessID);
        }

























    }
}
