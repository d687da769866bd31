/*
 * Exposes claim-message, contract-message, certificate, treatment-record and lookup operations by
 * handing every call to a freshly created TandenFacade. Each method builds a new TandenFacade,
 * copies this instance's LoginInfo onto it, and forwards its arguments unchanged, returning
 * whatever the delegate returns. No state is kept between calls. The only shared value is
 * LoginInfo, which should be set on this facade before any method is called. Methods that take a
 * SqlConnection and SqlTransaction by reference let a caller run several updates inside one
 * transaction it already holds.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Xml.Schema;

using OPUS.DataAccess.Dental;

namespace OPUS.Server.Facade
{
	public partial class Dental : OPUS.Server.Facade.Base
	{
		#region Public Functions

		
		#endregion
	

		//V3

		#region CASSConnect_V3 Functions


		public void UpdateSeFkPatientActorRecordMessage_V3(int patientID, OPUS.Main.RecordMessageType recordMessageStartTreatment, OPUS.Main.RecordMessageType recordMessageHighCost)
		{
			// A new TandenFacade is built for each call, so nothing carries over between calls;
			// copying LoginInfo first gives the delegate the same login details as this facade.
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeFkPatientActorRecordMessage_V3(patientID, recordMessageStartTreatment, recordMessageHighCost);
		}

		/// <summary>
		/// Connection and transaction are passed by reference straight through, so if the delegate
		/// replaces either object the caller sees the replacement; this method itself neither
		/// opens, commits nor closes them.
		/// </summary>
		public void UpdateSeClaimMessageActive_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeClaimMessageActive_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
		}

		/// <summary>
		/// The DataSet is handed over as-is; no rows are inspected, filtered or validated at this
		/// layer.
		/// </summary>
		public void UpdateSeClaimMessageTreated_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeClaimMessageTreated_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
		}
		/// <summary>
		/// The ID list is forwarded without any null or empty check here, so how an empty list
		/// behaves depends on the delegate.
		/// </summary>
		public void UpdateSeContractMessageTreated_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeContractMessageTreated_V3(ref sqlConn, ref sqlTransaction, idToUpdate);
		}
		/// <summary>
		/// resetTreatments is passed through untouched alongside the same shared connection and
		/// transaction.
		/// </summary>
		public void UpdateSeClaimMessage_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeClaimMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
		}
		/// <summary>
		/// Forwards to the delegate's UpdateSeDentalcareContractMessage_V3, whose name differs from
		/// this one only in the casing of "care".
		/// </summary>
		public void UpdateSeDentalCareContractMessage_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeDentalcareContractMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
		}


		/// <summary>
		/// All correction values, including setTreated, are forwarded in the same order they
		/// arrive; amount, IDs and type are not range-checked here.
		/// </summary>
		public void UpdateSeClaimMessageCorrection_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeClaimMessageCorrection_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
		}
		/// <summary>
		/// The bool from the delegate is returned unchanged, so its meaning is defined entirely by
		/// TandenFacade.
		/// </summary>
		public bool SetPatient100ByJournalID_V3(List<int> ID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.SetPatient100ByJournalID_V3(ID);
		}
		/// <summary>
		/// newClaimID is forwarded as given, with no trimming or null check at this layer.
		/// </summary>
		public bool UpdateClaimIDBySeClaimMessageID_V3(int SeClaimMessageID, string newClaimID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.UpdateClaimIDBySeClaimMessageID_V3(SeClaimMessageID, newClaimID);
		}
		
		/// <summary>
		/// Runs on its own rather than through a caller-supplied transaction, since no connection
		/// or transaction is passed.
		/// </summary>
		public bool DeletePaymentSpecificationByID_V3(int SeFKResponseMessageID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.DeletePaymentSpecificationByID_V3(SeFKResponseMessageID);
		}
		/// <summary>
		/// Like the payment-specification delete, this takes no shared connection and reports its
		/// outcome only through the returned bool.
		/// </summary>
		public bool DeleteDentalContractMesssageByID_V3(int SeDentalCareContractMessageID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.DeleteDentalContractMesssageByID_V3(SeDentalCareContractMessageID);
		}
		/// <summary>
		/// The Guid list of request IDs is forwarded within the caller's transaction, so the save
		/// succeeds or fails together with the caller's other work in that transaction.
		/// </summary>
		public void SaveHandledFKResponseMessages_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.SaveHandledFKResponseMessages_V3(ref sqlConn, ref sqlTransaction, requestID);
		}
		#endregion

		#region Dental Functions V3

		/// <summary>
		/// Polls the webservice for certificate information
		/// </summary>
		/// <param name="businessActorID">Clinic Actor id the certificate is associated with</param>
		/// <param name="orgNo">Organization number</param>
		/// <param name="certExpireDate">Certificate expire date</param>
		/// <param name="certificateInfo">Certificate xml</param>
		public bool TandenGetCertificateInfo_V3(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
		{
			// The two ref strings are passed by reference, so whatever the delegate's
			// GetCertificateInfo_V3 writes into them reaches the caller; the bool result is
			// returned unchanged.
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetCertificateInfo_V3(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
		}











		/// <summary>
		/// Returns the DataSet produced by the delegate's SaveDentalCareContract_V3, which may
		/// differ from the one passed in.
		/// </summary>
		public DataSet TandenSaveDentalCareContract_V3(DataSet dsToSave)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.SaveDentalCareContract_V3(dsToSave);
		}

		/// <summary>
		/// Every argument, including codeX, is forwarded in order to
		/// CreateSeTVR2008StartTreatmentRecord_V3; nothing is returned, so failures can only
		/// surface as exceptions.
		/// </summary>
		public void TandenCreateSeTVR2008StartTreatmentRecord_V3(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.CreateSeTVR2008StartTreatmentRecord_V3(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
		}

		/// <summary>
		/// Both dates, state and amount go to CreateSeTVR2008HighCostRecord_V3 unchanged; no
		/// ordering between create and reference date is enforced here.
		/// </summary>
		public void TandenCreateSeTVR2008HighCostRecord_V3(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.CreateSeTVR2008HighCostRecord_V3(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
		}
















		/// <summary>
		/// Returns the delegate's DataSet rather than the one passed in.
		/// </summary>
		public DataSet UpdateSePreDefDentalContract_V3(DataSet updatedDataSet)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.UpdateSePreDefDentalContract_V3(updatedDataSet);
		}
		#endregion

		#region Dental GET Functions V3
		/// <summary>
		/// Like the other lookups below, this returns the delegate's DataSet directly with no
		/// post-processing.
		/// </summary>
		public DataSet GetSeFKResponseMessageByID_V3(int messageID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSeFKResponseMessageByID_V3(messageID);
		}



		public DataSet GetSeFKATBByActorID_V3(int actorID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSeFKATBByActorID_V3(actorID);
		}

		/// <summary>
		/// The caller's DataSet and the patient table and key names are forwarded so the delegate
		/// can locate patients within that DataSet.
		/// </summary>
		public DataSet GetSeFKPatientByActors_V3(DataSet ds, string PatientTableName, string patientPK)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSeFKPatientByActors_V3(ds, PatientTableName, patientPK);
		}

		public DataSet GetClaimMessageByClinicID_V3(string clinicID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimMessageByClinicID_V3(clinicID);
		}
		

		/// <summary>
		/// includeTreated is passed on as given, so the delegate decides which claim messages it
		/// returns.
		/// </summary>
		public DataSet GetClaimMessageInfoByClinicID_V3(string clinicID, int fkActorID, bool includeTreated)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimMessageInfoByClinicID_V3(clinicID, fkActorID, includeTreated);

		}
		


		/// <summary>
		/// The int from the delegate is returned as-is, including whatever value it uses when no
		/// match exists.
		/// </summary>
		public int GetFaktIDByFKResponseMessageID_V3(int SeFKResponseMessageID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetFaktIDByFKResponseMessageID_V3(SeFKResponseMessageID);
		}
		/// <summary>
		/// The claim list is forwarded as given, with no deduplication or empty-list check at this
		/// layer.
		/// </summary>
		public DataSet GetClaimInvoiceInfoByID_V3(int fkActorID, List<string> claims)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimInvoiceInfoByID_V3(fkActorID, claims);
		}

		/// <summary>
		/// The string ID list is forwarded together with fkActorID.
		/// </summary>
		public DataSet GetDentalConractInfoByID_V3(int fkActorID, List<string> ID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetDentalConractInfoByID_V3(fkActorID, ID);
		}
		

		public DataSet GetClaimMessageByID_V3(int id)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimMessageByID_V3(id);
		}


		/// <summary>
		/// This and GetNewClaimMessageByRecordID_V3 take the same record-ID list and differ only in
		/// which delegate method they call.
		/// </summary>
		public DataSet GetClaimMessageByRecordID_V3(List<int> recordID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimMessageByRecordID_V3(recordID);
		}

		public DataSet GetNewClaimMessageByRecordID_V3(List<int> recordID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetNewClaimMessageByRecordID_V3(recordID);
		}
		#endregion

		#region Support Dental Functions V3
		/// <summary>
		/// The count comes straight from the delegate; onlyNonSubmitted is forwarded without
		/// interpretation here.
		/// </summary>
		public int CountPreviousClaims_V3(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.CountPreviousClaims_V3(ClinicID, PatientID, date, onlyNonSubmitted);
		}


		#endregion

	}
}
