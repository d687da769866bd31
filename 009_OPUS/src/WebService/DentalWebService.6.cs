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
    /// <summary>
    /// Every method builds a new Dental facade per call and copies the current session onto it, so
    /// a login change between calls is seen by the next call.
    /// </summary>
    public partial class DentalWebService : BaseServer
    {
        public System.Data.DataSet GetPaymentSpecificationByRequestID(System.Guid requestID)
        {
            Dental dental = new Dental();
            // LoginInfo is read from the global session at this moment; the facade carries it, not
            // this object.
            dental.LoginInfo = LoginInfo;
            return dental.GetPaymentSpecificationByRequestID(requestID);
        }

        public int GetFaktIDByFKResponseMessageID(int SeFKResponseMessageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetFaktIDByFKResponseMessageID(SeFKResponseMessageID);
        }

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
        /// The submitted date range and claim type list are passed through unchanged; any filtering
        /// on them happens in the facade.
        /// </summary>
        public System.Data.DataSet GetSeClaimMessageByPatient(Int32 actorID, DateTime submittedFrom, DateTime submittedTo, List<Int16> claimTypes, bool includeCorrections)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            // includeCorrections decides whether correction messages are returned with the
            // originals.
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

        public System.Data.DataSet GetPaymentSpecificationByMessageID(int messageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetPaymentSpecificationByMessageID(messageID);
        }

        public System.Data.DataSet GetClaimMessageByID(int id)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimMessageByID(id);
        }

        public System.Data.DataSet GetClaimMessageByRecordID(List<int> recordID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimMessageByRecordID(recordID);
        }


        public System.Data.DataSet GetNewClaimMessageByRecordID(List<int> recordID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetNewClaimMessageByRecordID(recordID);
        }


        /// <summary>
        /// onlyNonSubmitted limits the count to claims that have not been sent yet.
        /// </summary>
        public int CountPreviousClaims(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.CountPreviousClaims(ClinicID, PatientID, date, onlyNonSubmitted);
        }

        public System.Data.DataSet GetTreatmentPeriodStart(Int32 actorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetTreatmentPeriodStart(actorID);
        }

        /// <summary>
        /// Response processing is scoped to one business and one clinic per call.
        /// </summary>
        public System.Data.DataSet ProcessClaimResponses(Int32 businessID, string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessClaimResponses(businessID, clinicID);
        }

        public System.Data.DataSet ProcessDentalCareContractResponses(Int32 businessID, string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessDentalCareContractResponses(businessID, clinicID);
        }

        #region Patient price settlement

        public System.Data.DataSet GetDentalExaminationById(Int32 ExaminationID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetDentalExaminationById(ExaminationID);
        }

        public System.Data.DataSet GetDentalExaminationFIById(int ExaminationID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetDentalExaminationFIById(ExaminationID);
        }

        /// <summary>
        /// The returned DataSet comes from the facade, so callers should use it instead of the one
        /// they passed in.
        /// </summary>
        public System.Data.DataSet InsertDentalExaminationFI(System.Data.DataSet dataSetToUse)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.InsertDentalExaminationFI(dataSetToUse);
        }

        #endregion

        public System.Data.DataSet GetSeDentalCareContractByID(Int32 ID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSeDentalCareContractByID(ID);
        }

        public System.Data.DataSet GetSePreDefDentalContractByBusinessID(Int32 businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSePreDefDentalContractByBusinessID(businessID);
        }

        public System.Data.DataSet GetCorrectionRowForStatusL(Int32 seClaimMessageID, Int32 fkActorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetCorrectionRowForStatusL(seClaimMessageID, fkActorID);
        }

        public System.Data.DataSet GetClaimInfoByID(Int32 SeClaimMessageID, Int32 fkActorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimInfoByID(SeClaimMessageID, fkActorID);
        }

        public System.Data.DataSet GetInvoicedClaimInfoByID(Int32 SeClaimMessageID, Int32 fkActorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetInvoicedClaimInfoByID(SeClaimMessageID, fkActorID);
        }

        #region Messages to users

        /// <summary>
        /// The owner's name and personal identity number come from the active user, not from
        /// LoginInfo, so both must be set before this is called.
        /// </summary>
        public string GetTestimonalMessage()
        {
            // OpusGlobal.Instance().ActiveUser is used without a null check; a missing active user
            // throws here.
            System.String personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            string ownerFullName = OpusGlobal.Instance().ActiveUser.FullName;

            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetTestimonalMessage(ownerFullName, personalIdentityNumber);
        }

        #endregion

        /// <summary>
        /// hon is passed through as a decimal and elevatedPrice chooses between the normal and the
        /// elevated reference price.
        /// </summary>
        public void UpdateJournalRecordSetRefPrice(int recordID,
          System.Guid insurancePriceList, string treatmentCode, string diagnosisCode, decimal hon, bool elevatedPrice)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            dental.UpdateJournalRecordSetRefPrice(recordID, insurancePriceList, treatmentCode, diagnosisCode, hon, elevatedPrice);
        }

        /// <summary>
        /// Meant to be called after a care contract's end date has changed, so dependent data
        /// follows the new date.
        /// </summary>
        public void UpdateAfterChangedEndDateOfDentalCareContract_V4(int actorID, int seDentalCareContractId, DateTime endDate)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            dental.UpdateAfterChangedEndDateOfDentalCareContract_V4(actorID, seDentalCareContractId, endDate);
        }

        #region Sv3-blankett

        public List<string> GetSv3ConnectableUsItems()
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3ConnectableUsItems();
        }

        public DataSet GetSv3FvTreatments(String priceListGuid)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3FvTreatments(priceListGuid);
        }

        public DataSet GetSv3UsTreatments(String priceListGuid)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3UsTreatments(priceListGuid);
        }


        public DataSet GetSv3PriceList()
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3PriceList();
        }

        public System.Data.DataSet GetSv3ActorInfo(string actorId)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3ActorInfo(actorId);
        }

        public System.Data.DataSet GetSv3FormFiById(int sv3FormId)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3FormFiById(sv3FormId);
        }

        /// <summary>
        /// Sv3FormID defaults to 0 when the caller has no form to tie the treatment to.
        /// </summary>
        public System.Data.DataSet GetSv3TreatmentFiById(Int32 Sv3TreatmentID, Int32 Sv3FormID = 0)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3TreatmentFiById(Sv3TreatmentID, Sv3FormID);
        }

        public System.Data.DataSet InsertSv3FormFi(System.Data.DataSet dataSetToUse)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.InsertSv3FormFi(dataSetToUse);
        }

        public System.Data.DataSet InsertSv3TreatmentFi(System.Data.DataSet dataSetToUse)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.InsertSv3TreatmentFi(dataSetToUse);
        }

        /// <summary>
        /// invoiceId and paymentId may be null; sv3RemittanceId is always required.
        /// </summary>
        public System.Data.DataSet GetSv3FormData(Int32 sv3RemittanceId, Int32? invoiceId, Int32? paymentId)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3FormData(sv3RemittanceId, invoiceId, paymentId);
        }
        #endregion

        #region Försäkringskassan
        /// <summary>
        /// The personal identity number is read but not passed on; only the DataSet and business ID
        /// reach the facade.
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

        #endregion

        /// <summary>
        /// base64Content is a raw byte array passed through as is; endflag and transactionid let
        /// one attachment be sent over several calls.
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
            // This facade instance is created but never used; the call goes through Dental.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.FileSendAttachment(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId);
        }



    }
}
