/*
 * Exposes claim, contract, examination and response-processing operations on the partial Dental
 * facade by forwarding each call to a newly built helper facade. Every method follows one pattern:
 * it constructs a TandenFacade or SjukraFacade, assigns this object's LoginInfo to it, and returns
 * whatever the helper's method returns. No state is kept between calls. The only ordering rule is
 * that LoginInfo is assigned before the helper method runs.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.General;
using OPUS.Main;
using System.Windows.Forms;
using OPUS.DataAccess.Dental.TandenV2;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
        /// <summary>
        /// All eleven arguments, including the byte array, transaction id and end flag, are passed
        /// through unchanged in the same order. Nothing at this layer checks the content, its size
        /// or the flag.
        /// </summary>
        public ReceiptType FileSendAttachment(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType,
                                                   byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId)
        {
            TandenFacade tanFacade = new TandenFacade();
            // LoginInfo is assigned before the call so the helper receives the same LoginInfo as
            // this facade. Without it, the helper would run with whatever LoginInfo a new
            // TandenFacade starts with.
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.FileSendAttachment(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId);
        }

        public DataSet GetSeDentalCareContractByID(int ID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetSeDentalCareContractByID(ID);
        }

        /// <summary>
        /// Both parameters are int and go through in the same order, so a swapped argument at a
        /// call site compiles without error.
        /// </summary>
        public DataSet GetCorrectionRowForStatusL(int seClaimMessageID, int fkActorID)
        {
            TandenFacade ttFacade = new TandenFacade();
            ttFacade.LoginInfo = LoginInfo;
            return ttFacade.GetCorrectionRowForStatusL(seClaimMessageID, fkActorID);
        }

        public DataSet GetIsClaimMessageByID(int id)
        {
            SjukraFacade sjukraFacade = new SjukraFacade();
            sjukraFacade.LoginInfo = LoginInfo;
            return sjukraFacade.GetIsClaimMessageByID(id);
        }

        /// <summary>
        /// This method uses a SjukraFacade rather than a TandenFacade, and the DataSet and
        /// businessID reach it untouched.
        /// </summary>
        public DataSet SjukraSubmitAndSaveClaimRequest(DataSet ds, int businessID)
        {
            SjukraFacade sjukraFacade = new SjukraFacade();
            sjukraFacade.LoginInfo = LoginInfo;
            return sjukraFacade.SjukraSubmitAndSaveClaimRequest(ds, businessID);
        }

        /// <summary>
        /// Despite the Update name, this forwards to SjukraFacade.SaveClaimRequest, so any change
        /// to that helper method changes what this wrapper does.
        /// </summary>
        public DataSet UpdateIsClaimMessage(DataSet dsToUpdate)
        {
            SjukraFacade sjukraFacade = new SjukraFacade();
            sjukraFacade.LoginInfo = LoginInfo;
            return sjukraFacade.SaveClaimRequest(dsToUpdate);
        }






        public DataSet GetTreatmentPeriodStart(int actorID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetTreatmentPeriodStart(actorID);
        }



        public DataSet GetDentalExaminationById(int ExaminationID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetDentalExaminationById(ExaminationID);
        }

        public DataSet GetDentalExaminationFIById(int ExaminationID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetDentalExaminationFIById(ExaminationID);
        }

        public DataSet InsertDentalExaminationFI(global::System.Data.DataSet dataSetToUse)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.InsertDentalExaminationFI(dataSetToUse);
        }


        public DataSet GetSePreDefDentalContractByBusinessID(int businessID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetSePreDefDentalContractByBusinessID(businessID);
        }

        public DataSet ProcessDentalCareContractResponses(int businessID, string clinicID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.ProcessDentalCareContractResponses(businessID, clinicID);
        }

        /// <summary>
        /// This is the two-argument, non-V2 path. The V2 overloads elsewhere in Dental forward to
        /// ProcessClaimResponses_V2 instead.
        /// </summary>
        public DataSet ProcessClaimResponses(int businessID, string clinicID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.ProcessClaimResponses(businessID, clinicID);
        }
    }
}
