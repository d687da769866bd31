/*
 * Exposes the dental operations of the partial DentalWebService as thin pass-through methods, most
 * of them marked as ASMX web methods. Each method creates a new OPUS.Server.Facade.Dental, copies
 * this service's LoginInfo onto it, and forwards its arguments to the facade method of the same
 * name, returning whatever that method returns. Many methods also read the acting user's personal
 * identity number from _opusGlb.ActiveUser. A few also read the organization number, actor ID or
 * clinic number from _opusGlb.ActiveBusiness. These values are passed to the facade as extra
 * arguments. No facade instance is kept between calls, so each request works on its own object.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Security.Cryptography.X509Certificates;
using System.Transactions;
using System.Web.Services;

using log4net;
using System.Xml.Serialization;
using System.Data.SqlClient;

using OPUS.Data;
using OPUS.Main;
using OPUS.Main.SystemEvent;
using OPUS.Server.Facade;
using OPUS.Data.Main;
using OPUS.DataAccess.Dental.TandenV8;

namespace OPUS.WebService
{
	public partial class DentalWebService : BaseServer
    {
        #region 2012

        /// <summary>
        /// Sends the claim message ID and actor ID to the facade unchanged and returns the DataSet
        /// the facade builds, without reshaping it.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetClaimInfoByID_V8(Int32 SeClaimMessageID, int fkActorID)
        {
            // Each call creates a new facade, so nothing assigned to it can carry over to a later
            // request. LoginInfo is copied onto it before the facade method runs.
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetClaimInfoByID_V8(SeClaimMessageID, fkActorID);
        }

        /// <summary>
        /// The facade's DateTime is returned as is. DateTime is a value type, so this wrapper
        /// cannot signal a missing date with null.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DateTime GetLastTreatmentDate_V8(Int32 SeClaimMessageID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetLastTreatmentDate_V8(SeClaimMessageID);
        }

        #endregion

        #region 2013

        public void TandenStatisticalVisitRequest_V8(DataRowView row, DataSet dataset)
        { 
        
        }

        /// <summary>
        /// This method has no WebMethod attribute, so ASMX does not publish it as a service
        /// operation. Only code that holds a DentalWebService instance can call it. The clinic ID
        /// string reaches the facade with no check in this layer.
        /// </summary>
        public DataSet GetStatisticalVisits_V8(String clinicID)
        {
            var dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetStatisticalVisits_V8(clinicID);
        }

        /// <summary>
        /// This method is not a web method either. The statistical visit ID goes straight through,
        /// so the facade chooses which rows are returned.
        /// </summary>
        public DataSet GetStatisticalVisitsToSubmit_V8(int seStatisticalVisit_ID)
        {
            var dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetStatisticalVisitsToSubmit_V8(seStatisticalVisit_ID);
        }

        /// <summary>
        /// This method takes no arguments. Which visits change is decided inside the facade, and
        /// the copied LoginInfo is the only context this layer supplies.
        /// </summary>
        public void SetSubmittedStatisticalVisitAsDeleted_V8()
        {
            var dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.SetSubmittedStatisticalVisitAsDeleted_V8();
        }

        /// <summary>
        /// The record ID is forwarded with no existence check here, so any validation of it happens
        /// in the facade.
        /// </summary>
        public void DeleteStatisticalVisitTreatmentByRecordID_V8(int recordID)
        {
            var dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.DeleteStatisticalVisitTreatmentByRecordID_V8(recordID);
        }
        #endregion
        /// <summary>
        /// byte[] parameters are encoded as base64 in the SOAP message by the XML serializer, so
        /// base64Content arrives here as raw bytes. The certificate, the transaction ID, endflag
        /// and requestId are forwarded together with the file fields.
        /// </summary>
        [WebMethod(Description="Sends encoded file content")]
        public OPUS.DataAccess.Dental.TandenV8.ReceiptType FileSendAttachment_V8(Int32 businessID, String clinicId, String orgNumber, String userId,
        String filename, String contentType, byte[] base64Content, String externalId, string transactionid, Boolean endflag, Guid requestId, X509Certificate2 cert)
        {
            // This method reads nothing from _opusGlb. Every identity value it sends comes from
            // the caller's parameters.
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();

            dental.LoginInfo = this.LoginInfo;

            return dental.FileSendAttachment_V8(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
        }

        /// <summary>
        /// The performing user's personal identity number is taken from _opusGlb, not from the
        /// client. It becomes the first facade argument, ahead of all the caller's values.
        /// </summary>
        [WebMethod(Description = "---NOT BE USED---")]
        public DataSet TandenSubmitAndSaveClaimRequest_V8(Int32 businessID, string organizationNumber,
        Int32 currentRow, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo,
        TreatmentPerformedType treatmentPerformedType, DentistRoleType dentistRoleType)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            // If _opusGlb.ActiveUser is null, this dereference throws before the facade is
            // reached. The same applies to every method here that reads it.
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenSubmitAndSaveClaimRequest_V8(performedByPersonalNo,
            businessID, organizationNumber,
            currentRow, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo,
            treatmentPerformedType, dentistRoleType);
        }

        /// <summary>
        /// Two overloads share this name. This one forwards only the dataset and the validation
        /// response. The next one adds license, customer, record-text and amount fields and calls
        /// the facade overload of the same shape.
        /// </summary>
        [WebMethod(Description = "---NOT BE USED---")]
        public DataSet TandenSaveClaimRequest_V8(DataSet dsToValidate, ValidateClaimResponse6Type claimResponseType)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.TandenSaveClaimRequest_V8(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// The claim, ATB, STB and STE amounts are Decimal values, so they reach the facade with
        /// exact decimal precision. preassessment is passed along as a plain flag.
        /// </summary>
        [WebMethod(Description = "---NOT BE USED---")]
        public DataSet TandenSaveClaimRequest_V8(DataSet dsToValidate, ValidateClaimResponse6Type claimResponseType,
        Int32 employeeLicenseID, Int32 businessLicenseID,
        Int32 customerID, Int32 customerTVRID, String recordTextPatient, String recordTextTVR, Int32 userID, Decimal claimAmount,
        Decimal atbAmount, Boolean preassessment, decimal stbAmount, decimal steAmount)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.TandenSaveClaimRequest_V8(dsToValidate, claimResponseType, employeeLicenseID,
            businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount, steAmount);
        }

        /// <summary>
        /// dsToValidate is passed by ref both here and in the facade call. If the facade assigns a
        /// new DataSet, the caller sees it, and ASMX writes ref parameters back into the SOAP
        /// response. The ValidateClaimResponse6Type the facade returns is passed back unchanged.
        /// </summary>
        [WebMethod(Description = "See tandvard plugin")]
        public OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type TandenValidateClaimRequest_V8(Int32 businessID, string organizationNumber,
                                      ref DataSet dsToValidate, string country, string displayedPersonalNo, 
									  string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenValidateClaimRequest_V8(performedByPersonalNo,
                    businessID, organizationNumber, ref dsToValidate, 
					country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }

        /// <summary>
        /// This method is not exposed as a web method. Tooth and position are plain strings, and
        /// they are forwarded with the diagnosis and treatment codes exactly as given.
        /// </summary>
        public void CreateStatisticalVisitTreatment_V8(int patientID, int record_ID, String diagnosisCode, string treatmentCode, string tooth, string position)
        {
            var dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.CreateStatisticalVisitTreatment_V8(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);
        }

        /// <summary>
        /// The teeth counts are not compared or range-checked here. A count of zero, or an
        /// untreated count above teethCount, reaches the facade as is. The int the facade returns
        /// is passed back directly.
        /// </summary>
        public int CreateStatisticalVisit_V8(int patientID, int rid, String clinicID, Int32 teethCount, Int32 untreatedTeethCount, String cause)
        {
            var dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.CreateStatisticalVisit_V8(patientID, rid, clinicID, teethCount, untreatedTeethCount, cause);
        }

        /// <summary>
        /// The patient ID goes through untouched, and the facade's count is returned with no
        /// adjustment.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public int CountUnsubmittedDentalContractMsg_V8(int PatientID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            return dental.CountUnsubmittedDentalContractMsg_V8(PatientID);
        }

        /// <summary>
        /// includeTreatments is forwarded as given. This wrapper neither adds nor removes tables
        /// from the DataSet that comes back.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetClaimMessageByRequestID_V8(Guid requestID, Boolean includeTreatments)
        {
              OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetClaimMessageByRequestID_V8(requestID, includeTreatments);
        }

        /// <summary>
        /// The request Guid is forwarded unchanged, and the facade's count comes back as the int
        /// result.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public int CountInvoiceByRequestID_V8(Guid requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.CountInvoiceByRequestID_V8(requestID);
        }

        /// <summary>
        /// This method returns void, so a caller can learn that the correction failed only if the
        /// facade throws. The amount is passed as Decimal without rounding.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public void CorrectClaimAmountResult_V8(Guid requestID, int patientActorID, Decimal amount)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            dental.CorrectClaimAmountResult_V8(requestID, patientActorID, amount);
        }

        /// <summary>
        /// The business ID is passed straight through, and the facade's DataSet is returned
        /// unchanged.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetSePreDefDentalContractByBusinessID_V8(int businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetSePreDefDentalContractByBusinessID_V8(businessID);
        }

        /// <summary>
        /// Both the contract ID and the message Guid are sent in one call. How they combine to
        /// select rows is decided in the facade.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V8(int seDentalCareContractId, Guid messageGuid)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetSeDentalCareContractByIdAndMessageRequestId_V8(seDentalCareContractId, messageGuid);
        }

        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetSeDentalCareContractByID_V8(int ID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetSeDentalCareContractByID_V8(ID);
        }

        /// <summary>
        /// The examination ID is forwarded with no range check, and the facade's DataSet is
        /// returned directly.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetDentalExaminationById_V8(int ExaminationID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetDentalExaminationById_V8(ExaminationID);
        }




        /// <summary>
        /// All four arguments reach the facade unchanged. Here ClinicID is an int and PatientID is
        /// a string, while GetStatisticalVisits_V8 and the clinic lookups further down take the
        /// clinic ID as a string.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public int CountPreviousClaims_V8(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.CountPreviousClaims_V8(ClinicID, PatientID, date, onlyNonSubmitted);
        }

        /// <summary>
        /// The XML serializer carries the List&lt;int&gt; as an array of ints. An empty list is
        /// passed on as an empty list rather than being answered here.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetNewClaimMessageByRecordID_V8(List<int> recordID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetNewClaimMessageByRecordID_V8(recordID);
        }

        /// <summary>
        /// This method takes the same list input as GetNewClaimMessageByRecordID_V8 but calls a
        /// different facade method. Results can therefore differ for the same IDs.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetClaimMessageByRecordID_V8(List<int> recordID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetClaimMessageByRecordID_V8(recordID);
        }

        [WebMethod(Description="See DentalPlugin Helper")]
        public DataSet GetClaimMessageByID_V8(Int32 id)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetClaimMessageByID_V8(id);
        }

        /// <summary>
        /// The message ID is forwarded unchanged. GetPaymentSpecificationByRequestID_V8 below makes
        /// the same kind of lookup keyed by a request Guid.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetPaymentSpecificationByMessageID_V8(int messageID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetPaymentSpecificationByMessageID_V8(messageID);
        }

        /// <summary>
        /// fkActorID is an int and the contract IDs are a list of strings, and both are forwarded
        /// without conversion.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetDentalConractInfoByID_V8(int fkActorID, List<string> ID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetDentalConractInfoByID_V8(fkActorID, ID);
        }

        /// <summary>
        /// The claim identifiers arrive as strings and are passed on with the actor ID exactly as
        /// received.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetClaimInvoiceInfoByID_V8(int fkActorID, List<string> claims)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetClaimInvoiceInfoByID_V8(fkActorID, claims);
        }

        /// <summary>
        /// The facade's int is returned directly. This wrapper adds no not-found value of its own.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public int GetFaktIDByFKResponseMessageID_V8(int SeFKResponseMessageID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetFaktIDByFKResponseMessageID_V8(SeFKResponseMessageID);
        }

        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetPaymentSpecificationByRequestID_V8(Guid requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetPaymentSpecificationByRequestID_V8(requestID);
        }

        /// <summary>
        /// includeInactiveContracts defaults to false for C# callers compiled against this class.
        /// The value is then passed explicitly to the facade, so the facade never relies on a
        /// default of its own.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetSubscriptionInfoByClinicID_V8(String clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetSubscriptionInfoByClinicID_V8(clinicID, fkActorID, includeTreated, includeInactiveContracts);
        }

        /// <summary>
        /// This method has the same clinic, actor and includeTreated inputs as the subscription
        /// lookup above but queries claim messages. It has no inactive-contract flag.
        /// </summary>
        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetClaimMessageInfoByClinicID_V8(String clinicID, int fkActorID, bool includeTreated)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetClaimMessageInfoByClinicID_V8(clinicID, fkActorID, includeTreated);
        }

        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetClaimMessageByClinicID_V8(String clinicID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetClaimMessageByClinicID_V8(clinicID);
        }

        /// <summary>
        /// The table and key-column names are forwarded as strings along with ds. This layer does
        /// not check that the named table or column exists in the DataSet.
        /// </summary>
        [WebMethod]
        public DataSet  GetSeFKPatientByActors_V8(DataSet ds, string PatientTableName, string patientPK)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetSeFKPatientByActors_V8(ds, PatientTableName, patientPK);
        }

        /// <summary>
        /// This and the next two methods form a set of lookups keyed by a single actor ID, each
        /// returning the facade's DataSet unchanged.
        /// </summary>
        [WebMethod]
        public DataSet GetSeFKATBByActorID_V8(Int32 actorID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetSeFKATBByActorID_V8(actorID);
        }

        [WebMethod]
        public DataSet GetSeDentalCareContractByActorID_V8(Int32 actorID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetSeDentalCareContractByActorID_V8(actorID);
        }

        [WebMethod]
        public DataSet GetSeFKPatientByActorID_V8(Int32 actorID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetSeFKPatientByActorID_V8(actorID);
        }

        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetSeFKResponseMessageByID_V8(Int32 messageID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetSeFKResponseMessageByID_V8(messageID);
        }

        /// <summary>
        /// The caller's changed DataSet is sent to the facade, and the DataSet the facade returns
        /// is handed back in its place.
        /// </summary>
        [WebMethod(Description = "Reset Treated field")]
        public DataSet UpdateSePreDefDentalContract_V8(DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.UpdateSePreDefDentalContract_V8(updatedDataSet);
        }

        /// <summary>
        /// Both IDs go through untouched, and the facade's bool is the result.
        /// </summary>
        [WebMethod(Description = "Reset Treated field")]
        public bool ResetSeClaimMessageTreated_V8(Int32 seFKResponseID, Int32 faktID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.ResetSeClaimMessageTreated_V8(seFKResponseID, faktID);
        }

        /// <summary>
        /// This method and the following Tanden*Response_V8 getters share one shape: a business ID
        /// goes in and a facade DataSet comes out. None of them reads user identity from _opusGlb.
        /// </summary>
        [WebMethod]
        public DataSet TandenGetPaymentSpecificationResponse_V8(Int32 businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.TandenGetPaymentSpecificationResponse_V8(businessID);
        }

        [WebMethod]
        public DataSet TandenGetSubscriptionDentalcareResponse_V8(Int32 businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.TandenGetSubscriptionDentalcareResponse_V8(businessID);
        }

        [WebMethod]
        public DataSet TandenGetErrorResponse_V8(Int32 businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.TandenGetErrorResponse_V8(businessID);
        }

        [WebMethod]
        public DataSet TandenGetTestRoundTripResponse_V8(Int32 businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.TandenGetTestRoundTripResponse_V8(businessID);
        }

        [WebMethod]
        public DataSet TandenGetPreAssessmentSTBResponse_V8(Int32 businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.TandenGetPreAssessmentSTBResponse_V8(businessID);
        }

        [WebMethod]
        public DataSet TandenGetPreAssessmentClaimResponse_V8(Int32 businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.TandenGetPreAssessmentClaimResponse_V8(businessID);
        }

        [WebMethod]
        public DataSet TandenGetSubmitClaimResponse_V8(Int32 businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.TandenGetSubmitClaimResponse_V8(businessID);
        }

        /// <summary>
        /// This overload takes saveToDB and returns an FKResponseResultType. The two later
        /// overloads of the same name return Int32. The acting user's number is inserted as the
        /// first facade argument.
        /// </summary>
        [ServerStopWatch]
        [WebMethod(Description = "See tandvard plugin")]
        public FKResponseResultType TandenGetMessage_V8(Int32 businessID, string organizationNo, String clinicID, Guid requestID, bool saveToDB)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenGetMessage_V8(performedByPersonalNo,
            businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        /// <summary>
        /// This overload takes only actor IDs. It fills the business ID, clinic number and
        /// organization number from _opusGlb.ActiveBusiness, so each check runs under the business
        /// active on the server. It is virtual, so a subclass can replace it.
        /// </summary>
        [TimeLog(RecordID="Actors")]
        [WebMethod(Description = "See tandvard plugin")]
        public virtual void TandenCheckPatients_V8(List<Int32> actors, bool alwaysCheck)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            // These three reads throw if ActiveBusiness is null. The facade order is actors,
            // business ID, clinic ID, personal number, organization number, flag, which differs
            // from the other Tanden calls here.
            string organizationNumber = _opusGlb.ActiveBusiness.OrgNo;
            int businessID = _opusGlb.ActiveBusiness.ActorID;
            String clinicID = _opusGlb.ActiveBusiness.ClinicNo;

            dental.TandenCheckPatients_V8(actors, businessID, clinicID, performedByPersonalNo, organizationNumber, alwaysCheck);
        }

        /// <summary>
        /// Dropping saveToDB, and then requestID in the next overload, selects facade overloads of
        /// the same reduced shape. Both return the facade's Int32.
        /// </summary>
        [ServerStopWatch]
        [WebMethod(Description = "---NOT BE USED---")]
        public Int32 TandenGetMessage_V8(Int32 businessID, string organizationNo, String clinicID, Guid requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenGetMessage_V8(performedByPersonalNo,
            businessID, organizationNo, clinicID, requestID);
        }

        [ServerStopWatch]
        [WebMethod(Description = "---NOT BE USED---")]
        public Int32 TandenGetMessage_V8(Int32 businessID, string organizationNo, String clinicID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenGetMessage_V8(performedByPersonalNo,
            businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// The acting user's number, the business ID and the organization number are forwarded, and
        /// the facade's Guid is returned as is.
        /// </summary>
        [WebMethod(Description = "---NOT BE USED---")]
        public Guid TandenTestConnectivity_V8(Int32 businessID, string organizationNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenTestConnectivity_V8(performedByPersonalNo, businessID, organizationNo);
        }

        /// <summary>
        /// Unlike TandenTestConnectivity_V8, this method also forwards a clinic ID and a dentist
        /// ID. It returns the facade's Guid.
        /// </summary>
        [WebMethod(Description = "See tandvard plugin")]
        public Guid TandenTestRoundTrip_V8(Int32 businessID, string organizationNo, String clinicID, String dentistID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenTestRoundTrip_V8(performedByPersonalNo,
            businessID, organizationNo, clinicID, dentistID);
        }

        /// <summary>
        /// This is the widest signature here. It joins the validation inputs with most of the save
        /// fields of the longer TandenSaveClaimRequest_V8 overload, without the STB and STE
        /// amounts, and adds claimMode. Everything follows the acting user's number in the facade
        /// call.
        /// </summary>
        [WebMethod(Description = "---NOT BE USED---")]
        public DataSet TandenValidateAndSaveClaimRequest_V8(Int32 businessID, string organizationNumber,
        DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo,
        Int32 employeeLicenseID, Int32 businessLicenseID,
        Int32 customerID, Int32 customerTVRID, String recordTextPatient, String recordTextTVR, 
        Int32 userID, Decimal claimAmount, FKClaimMode claimMode, Decimal atbAmount, Boolean preassessment)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenValidateAndSaveClaimRequest_V8(performedByPersonalNo,
                    businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, 
                    employeeLicenseID, businessLicenseID,
                    customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }

        /// <summary>
        /// Both dates are forwarded as given, with no check that dtmReferenceDate follows
        /// dtmCreateDate. state, amount and codeX also pass through untouched.
        /// </summary>
        [WebMethod(Description = "See tandvard plugin")]
        public void TandenCreateSeTVR2008HighCostRecord_V8(Int32 employeeLicenseID, Int32 businessLicenseID, Int32 customerID, Int32 userID,
        DateTime dtmCreateDate, DateTime dtmReferenceDate, String recordText, String state, Decimal amount, Int32 codeX)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            dental.TandenCreateSeTVR2008HighCostRecord_V8(employeeLicenseID, businessLicenseID, customerID, userID,
                        dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
        }

        /// <summary>
        /// This method follows the pattern of the high-cost record call, but with a single start
        /// date and no state or amount.
        /// </summary>
        [WebMethod(Description = "See tandvard plugin\n\t9101.I")]
        public void TandenCreateSeTVR2008StartTreatmentRecord_V8(Int32 employeeLicenseID, Int32 businessLicenseID, Int32 customerID, Int32 userID,
        DateTime dtmStartTreatmentDate, String recordText, Int32 codeX)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            dental.TandenCreateSeTVR2008StartTreatmentRecord_V8(employeeLicenseID, businessLicenseID,
                        customerID, userID, dtmStartTreatmentDate, recordText, codeX);
        }

        /// <summary>
        /// The DataSet goes to the facade unchanged, and the facade's DataSet is returned.
        /// </summary>
        [WebMethod(Description = "---NOT BE USED---")]
        public DataSet TandenSaveDentalCareContract_V8(DataSet dsToSave)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.TandenSaveDentalCareContract_V8(dsToSave);
        }

        /// <summary>
        /// ds is passed by ref to the facade, so a replacement DataSet assigned there reaches the
        /// caller. The Guid result comes straight from the facade.
        /// </summary>
        [WebMethod(Description = "See tandvard plugin")]
        public Guid TandenUpdateSubscription_V8(int businessID, string organizationNumber,
                ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenUpdateSubscription_V8(performedByPersonalNo,
                businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// The performing actor is ActiveBusiness.ActorID, so the change is attributed to the
        /// active business and not to a caller-supplied ID. The facade receives the row first, then
        /// the performer values, then the identity fields.
        /// </summary>
        [WebMethod(Description = "See tandvard plugin")]
        public Guid TandenModifyDentalCareContract_V8(DataRow contractRow,
                string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;
            int performedByActorID = _opusGlb.ActiveBusiness.ActorID;

            return dental.TandenModifyDentalCareContract_V8(contractRow, performedByPersonalNo, performedByActorID, 
                                                            country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// This method has the same argument layout as TandenModifyDentalCareContract_V8, with the
        /// diagnosis list inserted right after the contract row.
        /// </summary>
        [WebMethod(Description = "See tandvard plugin")]
        public Guid TandenSubmitDentalCareContract_V8(DataRow contractRow, List<string> diagnosisList,
                string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;
            int performedByActorID = _opusGlb.ActiveBusiness.ActorID;

            return dental.TandenSubmitDentalCareContract_V8(contractRow, diagnosisList, performedByPersonalNo, performedByActorID, 
                                                            country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// This method returns an int, while the claim pre-assessment below returns a Guid. cause
        /// is the last facade argument, and dsToValidate is passed by ref so replacements flow
        /// back.
        /// </summary>
        [ServerStopWatch]
        [WebMethod(Description = "See tandvard plugin")]
        public int TandenPreAssessmentSTBRequest_V8(int businessID, string organizationNumber,
                ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenPreAssessmentSTBRequest_V8(performedByPersonalNo,
                businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
        }

        /// <summary>
        /// The dataset is passed by ref here as well. Apart from the missing cause argument and the
        /// Guid result, the call matches the STB pre-assessment above.
        /// </summary>
        [ServerStopWatch]
        [WebMethod(Description = "See tandvard plugin")]
        public Guid TandenPreAssessmentClaimRequest_V8(int businessID, string organizationNumber,
                ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenPreAssessmentClaimRequest_V8(performedByPersonalNo, 
                businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Here the facade takes businessID before the acting user's number, while most calls in
        /// this class put the personal number first. Keep this order when editing the call.
        /// </summary>
        [WebMethod(Description = "See tandvard plugin")]
        public DataSet TandenRegisterPatient_V8(Int32 businessID, String orgNo, String country, Int32 actorID, String surname,
        String name, DateTime birthdate, String displayedPersonalNo, 
		String euCertficate, String passportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenRegisterPatient_V8(businessID, performedByPersonalNo, 
            orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertficate, passportNo);
        }

        /// <summary>
        /// One patient is identified by actor ID and identity fields, and override24 is forwarded
        /// as given with the clinic and organization values.
        /// </summary>
        [WebMethod(Description = "See tandvard plugin")]
        public DataSet TandenCheckPatient_V8(Int32 businessID, String clinicID, String orgNo, Int32 patientActorID,
		 String displayedPersonalNo, String country, String euCertificate, String passportNo, Boolean override24)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenCheckPatient_V8(performedByPersonalNo, businessID, clinicID, orgNo, patientActorID,
            displayedPersonalNo, country, euCertificate, passportNo, override24);
        }

        /// <summary>
        /// In this DataSet overload the caller names the table and the columns that hold the actor
        /// ID, country, displayed number, EU certificate and passport number. Business, clinic and
        /// organization values come from the parameters rather than _opusGlb.
        /// </summary>
        [WebMethod(Description = "See tandvard plugin")]
        public virtual DataSet TandenCheckPatients_V8(Int32 businessID, String clinicID, String orgNo, DataSet ds,
        String tableName, String columnNamePatientActorID, String columnNameCountry, String columnNameDisplayedPersonalNo, 
		String columnNameEuCertificate, String columnNamePassportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;
            String performedByPersonalNo = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenCheckPatients_V8(performedByPersonalNo, businessID, clinicID, orgNo, ds,
            tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }

        /// <summary>
        /// The SqlConnection and SqlTransaction are passed by ref to the facade, so a reassignment
        /// made there is visible to the caller after the call.
        /// </summary>
        [WebMethod(Description = "---NOT BE USED---")]
        public void SaveHandledFKResponseMessages_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            dental.SaveHandledFKResponseMessages_V8(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// Updates the claim ID.
        /// </summary>
        /// <param name="SeClaimMessageID">The claim message ID.</param>
        /// <param name="newClaimID">The new claim ID.</param>
        /// <returns>True if update was succesfull, otherwise false</returns>
        [WebMethod(Description = "---NOT BE USED---")]
        public bool UpdateClaimIDBySeClaimMessageID_V8(Int32 SeClaimMessageID, String newClaimID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.UpdateClaimIDBySeClaimMessageID_V8(SeClaimMessageID, newClaimID);
        }

        /// <summary>
        /// Two overloads share this name. This one sends the business and clinic, and the next also
        /// forwards a requestID to the matching facade overload.
        /// </summary>
        [WebMethod]
        public DataSet ProcessClaimResponses_V8(int businessID, string clinicID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.ProcessClaimResponses_V8(businessID, clinicID);
        }

        [WebMethod]
        public DataSet ProcessClaimResponses_V8(int businessID, string clinicID, Guid requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.ProcessClaimResponses_V8(businessID, clinicID, requestID);
        }

        /// <summary>
        /// This is the contract counterpart of ProcessClaimResponses_V8. It takes the same business
        /// and clinic inputs and returns the facade's DataSet.
        /// </summary>
        [WebMethod]
        public DataSet ProcessDentalCareContractResponses_V8(int businessID, string clinicID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.ProcessDentalCareContractResponses_V8(businessID, clinicID);
        }
    }
}
