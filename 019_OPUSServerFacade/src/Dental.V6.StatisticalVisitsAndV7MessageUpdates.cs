namespace OPUS.Server.Facade
{
	using System;
	using System.Collections.Generic;
	using System.Data;
	using System.Data.SqlClient;
    using System.Security.Cryptography.X509Certificates;
	using OPUS.DataAccess.Dental;
	using OPUS.DataAccess.General;
	using OPUS.Main;

	public partial class Dental : Base
	{
		#region Methods

		/// <summary>
		/// Gets the dental care contract for the given patient.
		/// </summary>
		/// <param name="patientID">ID of the patient for which to check.</param>
		/// <param name="type">Whether it should be checked for journals or contracts.</param>
		/// <returns>A dataset containing the ID and the dental care contract type.</returns>
		public DataSet GetDentalCareContractByPatientID_V6(int patientID, DentalCareContractCreationType type)
		{
			// Every method in this class follows one pattern: a new data-layer object per call,
			// given this facade's LoginInfo before the call so the work is done for the current
			// caller. No state is shared between calls.
			TandenFacade df = new TandenFacade();
			// This must be set before the call; the data layer reads the caller's login info from
			// here.
			df.LoginInfo = this.LoginInfo;
			return df.GetDentalCareContractByPatientID_V6(patientID, type);
		}

        




        /// <summary>
        /// Insert a statistical visit into the database.
        /// </summary>
        /// <param name="patinetID"></param>
        /// <param name="rid"></param>
        /// <param name="clinicID"></param>
        /// <param name="teethCount"></param>
        /// <param name="untreatedTeethCount"></param>
        /// <param name="cause"></param>
		/// <returns>The new record ID.</returns>
		public int CreateStatisticalVisit_V6(int patinetID, int rid, string clinicID,
			 int teethCount, int untreatedTeethCount, string cause)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// The parameter name spelling "patinetID" matches the declared name. Callers using
			// named arguments must use it as it is.
			return df.CreateStatisticalVisit_V6(patinetID, rid, clinicID, teethCount,
				untreatedTeethCount, cause);
		}

        /// <summary>
        /// Inserts a statistical treatment into the local database.
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="record_ID"></param>
        /// <param name="diagnosisCode"></param>
        /// <param name="treatmentCode"></param>
        /// <param name="tooth"></param>
        /// <param name="position"></param>
        public void CreateStatisticalVisitTreatment_V6(int patientID, int record_ID,
            string diagnosisCode, string treatmentCode, string tooth, string position)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			df.CreateStatisticalVisitTreatment_V6(patientID, record_ID, diagnosisCode,
				treatmentCode, tooth, position);
		}

        /// <summary>
        /// Get all submitted but not yet acknowledged statistical visits for the given clinic.
        /// </summary>
        /// <param name="clinicID">ID of the clinic for which to get data.</param>
        /// <returns>A dataset containing all matching records.</returns>
        public DataSet GetStatisticalVisits_V6(string clinicID)
		{
			StatisticalFetcher sf = new StatisticalFetcher();
			sf.LoginInfo = this.LoginInfo;
			// Reads through StatisticalFetcher instead of TandenFacade, but carries the same
			// LoginInfo.
			return sf.GetStatisticalVisits(clinicID);
		}
		
        /// <summary>
        /// Get all statistical visits that need to be submitted.
        /// </summary>
        /// <param name="seStatisticalVisit_ID">ID of the visit for which to get data, or -1 for all that need submitting.</param>
        /// <returns>A dataset containing all matching records.</returns>
        public DataSet GetStatisticalVisitsToSubmit_V6(int seStatisticalVisit_ID)
		{
			StatisticalFetcher sf = new StatisticalFetcher();
			sf.LoginInfo = this.LoginInfo;
			// Per the doc comment, -1 selects every visit that needs submitting; any other value
			// selects one visit.
			return sf.GetStatisticalVisitsToSubmit(seStatisticalVisit_ID);
		}

		
        /// <summary>
        /// Marks all treated statistical visits as acknowledged by Forsakringskassan.
        /// </summary>
        public void SetSubmittedStatisticalVisitAsDeleted_V6()
		{
			// No LoginInfo is set on this modifier, unlike the fetchers and facades in this class,
			// so the call does not carry the caller's login info.
			StatisticalModifier sm = new StatisticalModifier();
			sm.SetSubmittedStatisticalVisitAsDeleted();
		}

        /// <summary>
        /// Delete a statistical visit and all its connected treatments.
        /// </summary>
        /// <param name="recordID">ID of the visit to delete.</param>
		public void DeleteStatisticalVisitTreatmentByRecordID_V6(int recordID)
		{
			// Treatments are deleted before the visit they belong to, so no treatment rows are
			// left pointing at a visit that no longer exists. Keep this order if more steps are
			// added.
			StatisticalModifier sm = new StatisticalModifier();
		    sm.DeleteStatisticalVisitTreatmentsByRecordID(recordID);
			// This runs only after the treatment delete has returned; if that delete throws, the
			// visit row is kept.
			sm.DeleteStatisticalVisitByRecordID(recordID);
		}


        /// <summary>
        /// Get the FK32005 by contractId.
        /// </summary>
        public DataSet GetFK32005ByClaimID_V6(string contractID, int fkActorID)
        {
            // Unlike the other calls here, this one catches every exception, passes it to
            // HandleError and returns null, so callers must treat a null result as a failure
            // rather than as an empty result.
            try
            {
                RecordFetcher rf = new RecordFetcher();
                rf.LoginInfo = this.LoginInfo;
                // The V6 facade method passes its work to the V3 fetcher method. Keep the
                // fetcher's signature in step with this wrapper.
                return rf.GetFK32005ByClaimID_V3(contractID, fkActorID);
            }
            catch (Exception error)
            {
                HandleError(error);
                // Null is the only failure signal callers get from this method; nothing is
                // rethrown after HandleError.
                return null;
            }
        }


        /// <summary>
        /// Marks a dental care contract with a new end date.
        /// </summary>
        /// <param name="actorID">ID of the dentist who has changed the contract.</param>
        /// <param name="seDentalCareContractId">ID of the contract to alter.</param>
        /// <param name="endDate">The new end date.</param>
		public void UpdateAfterChangedEndDateOfDentalCareContract_V6(int actorID, int seDentalCareContractId, DateTime endDate)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			df.UpdateAfterChangedEndDateOfDentalCareContract_V6(actorID, seDentalCareContractId, endDate);
		}

        /// <summary>
        /// Check if there's been any dental claims for the patients.
        /// </summary>
        /// <param name="ids">Space sereated patient ids.</param>
		public bool CheckHasBeenPreAssessment_V6(string ids)
		{
			RecordFetcher rf = new RecordFetcher();
			rf.LoginInfo = this.LoginInfo;
			// ids is one string of ids separated by spaces, passed through as it is.
			return rf.CheckHasBeenPreAssessment(ids);
		}


		/// <summary>
		/// Updates SeFKPatientActor.RecordMessageStartTreatment and SeFkPatientActor.RecordMessageHighCost
		/// </summary>
		/// <param name="patientID"></param>
		/// <param name="recordMessageStartTreatment"></param>
		/// <param name="recordMessageHighCost"></param>
		public void UpdateSeFkPatientActorRecordMessage_V7(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			df.UpdateSeFkPatientActorRecordMessage_V7(patientID, recordMessageStartTreatment, recordMessageHighCost);
		}

        /// <summary>
        /// Runs inside the caller's connection and transaction, passed by reference so the data
        /// layer may replace them. The caller decides whether the change is committed.
        /// </summary>
        public void UpdateSeClaimMessageActive_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, Int32 seClaimMessageID, Boolean active)
        {
            TandenFacade df = new TandenFacade();
            df.LoginInfo = this.LoginInfo;
            df.UpdateSeClaimMessageActive_V7(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

		/// <summary>
		/// Updates ovattest, SeFKPatientActor.StartTreatmentPatientRecordID, and FKPatient.ApprovedTreatmentPerformed,
		/// SeClaimMessage(Accepted, AcceptedDate),
		/// sets OPC functions,
		/// SeClaimMessage.(CorrectionAmount, CorrectionAmountCode)
		/// </summary>
		/// <param name="updatedDataSet"></param>
		public void UpdateSeClaimMessageTreated_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
		{
			// Runs inside the caller's transaction, so all the updates listed above commit or roll
			// back together with the caller's other work.
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			df.UpdateSeClaimMessageTreated_V7(ref sqlConn, ref sqlTransaction, updatedDataSet);
		}

        /// <summary>
        /// Updates seDentalCareContractMessage: fkRecordIDCreateTreatmentContract
        /// </summary>
        /// <param name="sqlConn"></param> 
        /// <param name="sqlTransaction"></param>
        /// <param name="idToUpdate"></param>
        public void UpdateSeContractMessageTreated_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            // Runs inside the caller's transaction. The id list is passed on as it is, and the
            // caller keeps ownership of the connection and transaction, which the data layer may
            // replace.
            TandenFacade df = new TandenFacade();
            df.LoginInfo = this.LoginInfo;
            df.UpdateSeContractMessageTreated_V7(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

		/// <summary>
		/// Updates SeClaimMessage according to supplied DataSet
		/// </summary>
		/// <param name="updatedDataSet"></param>
		public void UpdateSeClaimMessage_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, Boolean resetTreatments)
		{
			// Runs inside the caller's transaction. resetTreatments is passed on unchanged; its
			// effect is decided by the data layer.
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			df.UpdateSeClaimMessage_V7(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
		}

        /// <summary>
        /// Updates SeDentalCareContract according to the supplied DataSet
        /// </summary>
        /// <param name="sqlConn"></param>
        /// <param name="sqlTransaction"></param>
        /// <param name="updatedDataSet"></param>
		public void UpdateSeDentalCareContractMessage_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
		{
			// Runs inside the caller's transaction. The data layer method spells the name as
			// "Dentalcare", so a rename on one side must be matched on the other.
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			df.UpdateSeDentalcareContractMessage_V7(ref sqlConn, ref sqlTransaction, updatedDataSet);
		}

        /// <summary>
        /// Records a correction on one claim message inside the caller's transaction. setTreated is
        /// passed on unchanged so the data layer can mark the message handled in the same step.
        /// </summary>
        public void UpdateSeClaimMessageCorrection_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, Int32 seClaimMessageID, Boolean correctionAuto, Decimal correctionAmount, Int32 correctionPATDR_ID, int correctionFKDR_ID, short correctionType, Boolean setTreated)
        {
            TandenFacade df = new TandenFacade();
            df.LoginInfo = this.LoginInfo;
            df.UpdateSeClaimMessageCorrection_V7(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto,
			    correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }

		/// <summary>
		/// Sets Patient100 by journalID
		/// </summary>
		public bool SetPatient100ByJournalID_V7(List<int> ID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// The list of ids is passed through as it is. The bool result comes straight from the
			// data layer.
			return df.SetPatient100ByJournalID_V7(ID);
		}

        public bool UpdateClaimIDBySeClaimMessageID_V7(Int32 SeClaimMessageID, string newClaimID)
        {
            TandenFacade df = new TandenFacade();
            df.LoginInfo = this.LoginInfo;
            return df.UpdateClaimIDBySeClaimMessageID_V7(SeClaimMessageID, newClaimID);
        }

        public bool DeletePaymentSpecificationByID_V7(Int32 SeFKResponseMessageID)
        {
            TandenFacade df = new TandenFacade();
            df.LoginInfo = this.LoginInfo;
            return df.DeletePaymentSpecificationByID_V7(SeFKResponseMessageID);
        }

        public bool DeleteDentalContractMesssageByID_V7(Int32 SeDentalCareContractMessageID)
        {
            TandenFacade df = new TandenFacade();
            df.LoginInfo = this.LoginInfo;
            return df.DeleteDentalContractMesssageByID_V7(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// Marks the responses for the given request ids as handled, inside the caller's
        /// transaction, so this can be rolled back with the work that consumed them.
        /// </summary>
        public void SaveHandledFKResponseMessages_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            TandenFacade df = new TandenFacade();
            df.LoginInfo = this.LoginInfo;
            df.SaveHandledFKResponseMessages_V7(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// certExpireDate and certificateInfo are passed by reference and are filled in by the data
        /// layer. The bool result is the data layer's answer, not just a sign that the call
        /// completed.
        /// </summary>
        public bool TandenGetCertificateInfo_V7(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
        {
            TandenFacade df = new TandenFacade();
            df.LoginInfo = this.LoginInfo;
            return df.GetCertificateInfo_V7(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
        }











        /// <summary>
        /// Creates an "Tillstånd till fortsatt tandvård" record.
        /// </summary>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="userID"></param>
        /// <param name="dtmStartTreatmentDate"></param>
		/// <param name="recordText"></param>
		/// <param name="codeX"></param>
        public void TandenCreateSeTVR2008StartTreatmentRecord_V7(int employeeLicenseID, int businessLicenseID,
			int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
            // codeX is passed through unchanged.
            df.CreateSeTVR2008StartTreatmentRecord_V7(employeeLicenseID, businessLicenseID, customerID, userID,
				dtmStartTreatmentDate, recordText, codeX);
		}

        /// <summary>
        /// Creates an "Extra ersättning vid höga behandlingskostnader" record.
        /// </summary>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="userID"></param>
        /// <param name="dtmCreateDate"></param>
        /// <param name="dtmReferenceDate"></param>
        /// <param name="recordText"></param>
        /// <param name="amount"></param>
		/// <param name="codeX"></param>
        /// <param name="state"></param>
        public void TandenCreateSeTVR2008HighCostRecord_V7(int employeeLicenseID, int businessLicenseID,
            int customerID, int userID, DateTime dtmCreateDate,
            DateTime dtmReferenceDate, string recordText, string state, Decimal amount, int codeX)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
            // The order here is state before amount, the same as in this method's own parameter
            // list. Keep the two in step when reordering parameters.
            df.CreateSeTVR2008HighCostRecord_V7(employeeLicenseID, businessLicenseID,
				customerID, userID, dtmCreateDate, dtmReferenceDate, recordText,
				state, amount, codeX);
		}






















		#endregion Methods
	}
}
