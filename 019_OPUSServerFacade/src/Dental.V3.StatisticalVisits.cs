/*
 * Exposes dental claim, contract, certificate and statistical-visit operations on the server-side
 * Dental facade by forwarding each call to a data-access object from OPUS.DataAccess.Dental. Every
 * method creates a fresh TandenFacade, TandenFetcher, StatisticalFetcher, StatisticalModifier or
 * RecordFetcher for that one call, so no data-access object is kept between calls. Where LoginInfo
 * is copied, the facade's current LoginInfo travels with that single call. Results are returned
 * unchanged. Exceptions from the data layer reach the caller, except in GetFK32005ByClaimID_V3.
 */
using System;
using System.Collections.Generic;
using System.Data;


namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
        #region TandenTVR3

        public DataSet GetDentalExaminationById_V3(int ExaminationID)
        {
            // The same pattern repeats below: create the data-access object, copy this facade's
            // LoginInfo onto it before the query runs, then forward the arguments unchanged.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.GetDentalExaminationById_V3(ExaminationID);
        }

        public DataSet GetSeDentalCareContractByID_V3(int ID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.GetSeDentalCareContractByID_V3(ID);
        }

        public DataSet GetSePreDefDentalContractByBusinessID_V3(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.GetSePreDefDentalContractByBusinessID_V3(businessID);
        }


        public DataSet GetClaimInfoByID_V3(int SeClaimMessageID, int fkActorID)
        {
            // Claim lookups go through TandenFetcher rather than TandenFacade. Both the claim
            // message ID and fkActorID are passed straight through.
            OPUS.DataAccess.Dental.TandenFetcher tandenFetcher = new OPUS.DataAccess.Dental.TandenFetcher();
            tandenFetcher.LoginInfo = this.LoginInfo;
            return tandenFetcher.GetClaimInfoByID_V3(SeClaimMessageID, fkActorID);
        }

        public DateTime GetLastTreatmentDate_V3(int SeClaimMessageID)
        {
            OPUS.DataAccess.Dental.TandenFetcher tandenFetcher = new OPUS.DataAccess.Dental.TandenFetcher();
            tandenFetcher.LoginInfo = this.LoginInfo;
            // Forwards to the fetcher's GetLastTreatmentDate, which has no _V3 suffix, and returns
            // the DateTime exactly as the fetcher gives it.
            return tandenFetcher.GetLastTreatmentDate(SeClaimMessageID);
        }

        public void CorrectClaimAmountResult_V3(Guid requestID, int patientActorID, decimal amount)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            // Returns nothing, so a caller learns the correction went through only because no
            // exception was thrown.
            tandenFacade.CorrectClaimAmountResult_V3(requestID, patientActorID, amount);
        }

        public int CountInvoiceByRequestID_V3(Guid requestID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            // The count comes straight from the data layer. This method adds no check on whether
            // it is zero or above.
            return tandenFacade.CountInvoiceByRequestID_V3(requestID);
        }

        public DataSet GetClaimMessageByRequestID_V3(Guid requestID, bool includeTreatments)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            // includeTreatments is only passed along. Whether treatments appear in the returned
            // DataSet is decided by TandenFacade.
            return tandenFacade.GetClaimMessageByRequestID_V3(requestID, includeTreatments);
        }

        public int CountUnsubmittedDentalContractMsg_V3(int patientID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.CountUnsubmittedDentalContractMsg_V3(patientID);
        }


        public int CreateStatisticalVisit(int patinetID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            // The int result is returned exactly as the data layer produces it. patinetID, rid and
            // the counts are forwarded without any range checks.
            return tandenFacade.CreateStatisticalVisit(patinetID, rid, clinicID, teethCount, untreatedTeethCount, cause);
        }

        public void CreateStatisticalVisitTreatment(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            // Nothing is returned here. The row is identified to the data layer only by the
            // patientID and record_ID arguments given.
            tandenFacade.CreateStatisticalVisitTreatment(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);
        }

        public DataSet GetStatisticalVisits(string clinicID)
        {
            OPUS.DataAccess.Dental.StatisticalFetcher statisticalFetcher = new OPUS.DataAccess.Dental.StatisticalFetcher();
            statisticalFetcher.LoginInfo = this.LoginInfo;
            // clinicID is passed as given. An empty or null value is handled, if at all, by
            // StatisticalFetcher.
            return statisticalFetcher.GetStatisticalVisits(clinicID);
        }
        
        public DataSet GetStatisticalVisitsToSubmit(int seStatisticalVisit_ID)
        {
            OPUS.DataAccess.Dental.StatisticalFetcher statisticalFetcher = new OPUS.DataAccess.Dental.StatisticalFetcher();
            statisticalFetcher.LoginInfo = this.LoginInfo;
            return statisticalFetcher.GetStatisticalVisitsToSubmit(seStatisticalVisit_ID);
        }
        
        /// <summary>
        /// Takes no arguments, so which visits are marked as deleted is decided entirely inside
        /// StatisticalModifier.
        /// </summary>
        public void SetSubmittedStatisticalVisitAsDeleted()
        {
            OPUS.DataAccess.Dental.StatisticalModifier statisticalModifier = new OPUS.DataAccess.Dental.StatisticalModifier();
            statisticalModifier.SetSubmittedStatisticalVisitAsDeleted();
        }

        public void DeleteStatisticalVisitTreatmentByRecordID(int recordID)
        {
            OPUS.DataAccess.Dental.StatisticalModifier statisticalModifier = new OPUS.DataAccess.Dental.StatisticalModifier();
            // The treatments for recordID are deleted before the visit with the same recordID.
            // These are two separate calls, so if the second throws, the treatments are already
            // gone.
            statisticalModifier.DeleteStatisticalVisitTreatmentsByRecordID(recordID);
            statisticalModifier.DeleteStatisticalVisitByRecordID(recordID);
        }

        public System.Security.Cryptography.X509Certificates.X509Certificate2 GetTandenCertificate_V3(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            // Returns the certificate object produced by the data layer for businessID, with no
            // further checks here.
            return tandenFacade.GetTandenCertificate_V3(businessID);
        }
        #endregion // TandenTVR3
        #region TandenTVR4
        public DataSet GetFK32005ByClaimID_V3(string contractID, int fkActorID)
        {
            try
            {
                // Unlike the methods above, this call is wrapped in try/catch, so failures are
                // reported through HandleError instead of being thrown.
                OPUS.DataAccess.Dental.RecordFetcher recordFetcher = new OPUS.DataAccess.Dental.RecordFetcher();
                recordFetcher.LoginInfo = this.LoginInfo;
                return recordFetcher.GetFK32005ByClaimID_V3(contractID, fkActorID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                // After HandleError, null is returned, so callers must treat a null DataSet as a
                // failed lookup.
                return null;
            }
        }


        public bool CheckHasBeenPreAssessment(string ids)
        {
            OPUS.DataAccess.Dental.RecordFetcher recordFetcher = new OPUS.DataAccess.Dental.RecordFetcher();
            recordFetcher.LoginInfo = this.LoginInfo;
            // ids is a single string passed as-is. Any splitting or parsing of it happens inside
            // RecordFetcher.
            return recordFetcher.CheckHasBeenPreAssessment(ids);
        }

        // update sefkpatientactordentalmessage












        #endregion TandenTVR4
        #region TandenTVR4
        // tandenCheckPatients_V4




























        #endregion TandenTVR4
    }
}
