/*
 * Every method here follows the same pattern: it creates a new Dental, gives it this service's
 * LoginInfo, and passes its arguments unchanged to the Dental method of the same name. It then
 * returns that method's result, or returns nothing for the void update. No state carries over
 * between calls apart from LoginInfo, because a fresh Dental is built on every call. The calls
 * cover claim messages, dental care contracts, examinations, payment specifications, file
 * attachments and the processing of stored responses. Any checking of arguments, or handling of
 * null and empty values, happens in Dental and not here.
 */
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.Data.Dental;
using OPUS.Server.Facade;
using OPUS.General;
using OPUS.Global;
using System.Security;
using OPUS.DataAccess.Dental.TandenV2;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
        /// <summary>
        /// Returns the TandenV2 ReceiptType that Dental.FileSendAttachment gives back. The content
        /// arrives as a byte array and is passed on as received, together with transactionid,
        /// endflag and requestId.
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV2.ReceiptType FileSendAttachment(int businessID,
            	string clinicId,
		        string orgNumber,
		        string userId,
	        	string filename,
	        	string contentType,
	        	byte[] base64Content,
	        	string externalId,
		        string transactionid,
		        bool endflag, Guid requestId)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            Dental dental = new Dental();
            // Each Dental is new, so without this assignment it would not carry this service's
            // LoginInfo. The same step comes before every forward in this class.
            dental.LoginInfo = LoginInfo;
            return dental.FileSendAttachment(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId);
        }

        public int GetFaktIDByFKResponseMessageID(int SeFKResponseMessageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetFaktIDByFKResponseMessageID(SeFKResponseMessageID);
        }

        /// <summary>
        /// The claims list is handed over as-is. What a null or empty list returns is up to Dental.
        /// </summary>
        public System.Data.DataSet GetClaimInvoiceInfoByID(int fkActorID, List<string> claims)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimInvoiceInfoByID(fkActorID, claims);
        }

        public int GetSeClaimMessageIdByClaimID(string claimID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSeClaimMessageIdByClaimID(claimID);
        }

        /// <summary>
        /// submittedFrom and submittedTo are not checked here, so a From later than To reaches
        /// Dental exactly as given. The same goes for an empty claimTypes list.
        /// </summary>
        public System.Data.DataSet GetSeClaimMessageByPatient(Int32 actorID, DateTime submittedFrom, DateTime submittedTo, List<Int16> claimTypes, bool includeCorrections)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSeClaimMessageByPatient(actorID, submittedFrom, submittedTo, claimTypes,includeCorrections);
        }

        public System.Data.DataSet GetDentalConractInfoByID(int fkActorID, List<string> ID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetDentalConractInfoByID(fkActorID, ID);
        }

        public System.Data.DataSet GetSeClaimMessageOwnerInfo(string claimID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSeClaimMessageOwnerInfo(claimID);
        }

        public System.Data.DataSet GetSeDentalCareContractByID(Int32 ID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSeDentalCareContractByID(ID);
        }

        public System.Data.DataSet GetCorrectionRowForStatusL(Int32 seClaimMessageID, Int32 fkActorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetCorrectionRowForStatusL(seClaimMessageID, fkActorID);
        }

        /// <summary>
        /// Needs OpusGlobal to have an active user, because its PersonalIdentityNumber is read
        /// before the forward. If ActiveUser is null, the call throws before Dental is reached.
        /// Only ds and businessID are passed on.
        /// </summary>
        public DataSet SjukraSubmitAndSaveClaimRequest(DataSet ds, int businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return dental.SjukraSubmitAndSaveClaimRequest(ds, businessID);
        }

        public DataSet GetIsClaimMessageByID(int id)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetIsClaimMessageByID(id);
        }

        public DataSet UpdateIsClaimMessage(DataSet dsToUpdate)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.UpdateIsClaimMessage(dsToUpdate);
        }
        /// <summary>
        /// Returns nothing, so the caller gets no result beyond whether Dental throws.
        /// </summary>
        public void UpdateAfterChangedEndDateOfDentalCareContract_V4(int actorID, int seDentalCareContractId, DateTime endDate)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            dental.UpdateAfterChangedEndDateOfDentalCareContract_V4(actorID, seDentalCareContractId, endDate);
        }


        public System.Data.DataSet InsertDentalExaminationFI(System.Data.DataSet dataSetToUse)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.InsertDentalExaminationFI(dataSetToUse);
        }

        public System.Data.DataSet GetDentalExaminationFIById(int ExaminationID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetDentalExaminationFIById(ExaminationID);
        }

        public System.Data.DataSet GetDentalExaminationById(Int32 ExaminationID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetDentalExaminationById(ExaminationID);
        }



        public System.Data.DataSet GetTreatmentPeriodStart(Int32 actorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetTreatmentPeriodStart(actorID);
        }

        /// <summary>
        /// ClinicID is an int while PatientID is a string. Both are forwarded with the date and the
        /// onlyNonSubmitted flag unchanged.
        /// </summary>
        public int CountPreviousClaims(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.CountPreviousClaims(ClinicID, PatientID, date, onlyNonSubmitted);
        }

        /// <summary>
        /// Takes a list of record ids, like GetClaimMessageByRecordID below. Which rows each of the
        /// two returns is decided in Dental.
        /// </summary>
        public System.Data.DataSet GetNewClaimMessageByRecordID(List<int> recordID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetNewClaimMessageByRecordID(recordID);
        }

        public System.Data.DataSet GetClaimMessageByRecordID(List<int> recordID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimMessageByRecordID(recordID);
        }

        public System.Data.DataSet GetClaimMessageByID(int id)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimMessageByID(id);
        }



        public System.Data.DataSet GetSePreDefDentalContractByBusinessID(Int32 businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSePreDefDentalContractByBusinessID(businessID);
        }

        /// <summary>
        /// Looks up the payment specification by a request Guid. GetPaymentSpecificationByMessageID
        /// below looks it up by an integer message id instead.
        /// </summary>
        public System.Data.DataSet GetPaymentSpecificationByRequestID(System.Guid requestID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetPaymentSpecificationByRequestID(requestID);
        }

        public System.Data.DataSet GetPaymentSpecificationByMessageID(int messageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetPaymentSpecificationByMessageID(messageID);
        }

        /// <summary>
        /// Unlike the versioned ProcessClaimResponses_Vn calls in PatientHandler, this call takes
        /// only the business and clinic and no request id.
        /// </summary>
        public System.Data.DataSet ProcessClaimResponses(Int32 businessID, string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessClaimResponses(businessID, clinicID);
        }

        /// <summary>
        /// Has the same shape as ProcessClaimResponses above, but for dental care contract
        /// responses. It also takes the business id and clinic id and returns Dental's DataSet.
        /// </summary>
        public System.Data.DataSet ProcessDentalCareContractResponses(Int32 businessID, string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessDentalCareContractResponses(businessID, clinicID);
        }
    }
}
