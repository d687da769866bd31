// Moved unchanged out of DentalWebService.6.Tanden.cs: members that wait for the FK Tanden V5-V8 schema types
// (OPUS.DataAccess.Dental.TandenV5..V8, not yet in 022) or for 019 Dental facade members still left out (Dental.N.Tanden.Waits.cs).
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
        /// Meant to be called after a care contract's end date has changed, so dependent data
        /// follows the new date.
        /// </summary>
        public void UpdateAfterChangedEndDateOfDentalCareContract_V4(int actorID, int seDentalCareContractId, DateTime endDate)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            dental.UpdateAfterChangedEndDateOfDentalCareContract_V4(actorID, seDentalCareContractId, endDate);
        }

        public System.Data.DataSet GetSePreDefDentalContractByBusinessID(Int32 businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSePreDefDentalContractByBusinessID(businessID);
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

        public System.Data.DataSet ProcessDentalCareContractResponses(Int32 businessID, string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessDentalCareContractResponses(businessID, clinicID);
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

        public System.Data.DataSet GetTreatmentPeriodStart(Int32 actorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetTreatmentPeriodStart(actorID);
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

        public System.Data.DataSet GetPaymentSpecificationByMessageID(int messageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetPaymentSpecificationByMessageID(messageID);
        }

        public System.Data.DataSet GetPaymentSpecificationByRequestID(System.Guid requestID)
        {
            Dental dental = new Dental();
            // LoginInfo is read from the global session at this moment; the facade carries it, not
            // this object.
            dental.LoginInfo = LoginInfo;
            return dental.GetPaymentSpecificationByRequestID(requestID);
        }
    }
}
