/*
 * Saves dental care contracts with their diagnosis and message child rows, reconciles a patient's
 * contract with incoming subscription data, and reads stored response messages into DataSets built
 * in code. The transactional save runs on the caller's connection and transaction in a fixed
 * order: deleted child rows, then the contract table, then added or modified child rows merged
 * back, then AcceptChanges. The response readers fetch message rows through TandenFetcher,
 * deserialize the byte blob in each row's XMLMessage column with a BinaryFormatter, and copy the
 * unwrapped response into flat tables. Payment messages come in two response types, and each type
 * has its own AddPaymentResponseRow_V2 overload that adds one header row plus one ReimbursedClaim
 * row per reimbursed claim. Each method creates its own fetcher or modifier and gives it this
 * facade's LoginInfo before use.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.BusinessLogic.Helpers;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
	public partial class TandenFacade : Base
	{

		#region dentalcare database
		#region dentalcare contract

		/// <summary>
		/// Works inside the caller's transaction: the connection and transaction are only passed on
		/// to TandenModifier, so committing or rolling back stays with the caller. Child deletions
		/// are sent before the contract table is saved. Child inserts and updates are sent after
		/// it, and they are read from the set the contract save returned.
		/// </summary>
		public DataSet SaveDentalCareContract_V2(DataSet dsToSave, ref SqlTransaction sqlTransaction, ref SqlConnection sqlConn)
		{
			try
			{

				TandenModifier tm = new TandenModifier();
				tm.LoginInfo = this.LoginInfo;

				// GetChanges returns null when no row is deleted, which is why every check below
				// starts with a null test on the copy.
				DataSet dsChanges = dsToSave.GetChanges(DataRowState.Deleted);
				DataSet dsTmp = null;

				if ((dsChanges != null) && dsChanges.Tables.Contains("SeDentalCareContractDiagnosis") && (dsChanges.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0))
				{
					// The returned set replaces dsChanges, so the message step works on what the
					// diagnosis step handed back.
					dsChanges = tm.UpdateSeDentalCareContractDiagnosis_V2(sqlConn, sqlTransaction, dsChanges);
				}

				if ((dsChanges != null) && dsChanges.Tables.Contains("SeDentalCareContractMessage") && (dsChanges.Tables["SeDentalCareContractMessage"].Rows.Count > 0))
				{
					dsChanges = tm.UpdateSeDentalCareContractMessage_V2(sqlConn, sqlTransaction, dsChanges);
				}

				// The contract table is saved from the full set, not from a changes copy, and the
				// returned set replaces dsToSave so the GetChanges call below reads from it.
				if ((dsToSave != null) && dsToSave.Tables.Contains("SeDentalCareContract") && (dsToSave.Tables["SeDentalCareContract"].Rows.Count > 0))
				{
					dsToSave = tm.UpdateSeDentalCareContract_V2(sqlConn, sqlTransaction, dsToSave);
				}

				// The combined flags pick both added and modified rows; the result is null when
				// neither kind is left.
				dsTmp = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
				if ((dsTmp != null) && dsTmp.Tables.Contains("SeDentalCareContractDiagnosis") && (dsTmp.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0))
				{
					dsTmp = tm.UpdateSeDentalCareContractDiagnosis_V2(sqlConn, sqlTransaction, dsTmp);
					// Merge brings the diagnosis rows returned by the modifier back into dsToSave,
					// which is the set the caller receives.
					dsToSave.Merge(dsTmp.Tables["SeDentalCareContractDiagnosis"]);
				}

				if ((dsTmp != null) && dsTmp.Tables.Contains("SeDentalCareContractMessage") && (dsTmp.Tables["SeDentalCareContractMessage"].Rows.Count > 0))
				{
					// dsTmp here is either the set returned by the diagnosis step or, if that step
					// was skipped, the original changes copy.
					dsTmp = tm.UpdateSeDentalCareContractMessage_V2(sqlConn, sqlTransaction, dsTmp);
					dsToSave.Merge(dsTmp.Tables["SeDentalCareContractMessage"]);
				}

				// AcceptChanges marks the remaining rows Unchanged and drops deleted rows, so
				// saving the same set a second time sends nothing.
				dsToSave.AcceptChanges();
			}
			catch (Exception exp)
			{
				throw exp;
			}
			return dsToSave;
		}

		/// <summary>
		/// Maps a subscription record to the positional overload. A null record becomes empty IDs,
		/// price -1, today's date for both dates and no diagnoses. The empty contract ID is shorter
		/// than three characters, so the overload takes its remove-or-discard branch.
		/// </summary>
		public DataSet UpdateDentalCareContractInfo_V2(SubscriptionShow2Type s, int patientActorID, string orgNo)
		{
			if (s != null)
			{
				List<string> diagnosis = new List<string>();
				if (s.diagnosis != null)
				{
					for (int i = 0; i < s.diagnosis.Length; i++)
					{
						diagnosis.Add(s.diagnosis[i]);
					}
				}

				// With no care provider the price is not read and -1 is passed. Otherwise
				// decimal.Parse reads the price string and throws if it is not a number.
				if (s.careproviderid == null)
				{
					return UpdateDentalCareContractInfo_V2(patientActorID, null, s.contractid, orgNo, -1, s.startdate, s.enddate, diagnosis);
				}
				else
				{
					return UpdateDentalCareContractInfo_V2(patientActorID, s.careproviderid, s.contractid, orgNo, decimal.Parse(s.price), s.startdate, s.enddate, diagnosis);
				}
			}
			else
			{
				return UpdateDentalCareContractInfo_V2(patientActorID, "", "", "", -1, DateTime.Today, DateTime.Today, new List<string>());
			}
		}

		/// <summary>
		/// Loads the patient's FK contracts and reconciles the first contract row with the given
		/// values, creating a row when none exists. The contract is then kept and given any missing
		/// diagnosis rows, or removed when contractID does not look like a real ID. The set is
		/// saved only if something changed, and it is returned in every case.
		/// </summary>
		public DataSet UpdateDentalCareContractInfo_V2(int patientID, string careProviderID, string contractID, string orgNo, decimal price, DateTime startDate, DateTime endDate, List<string> diagnosis)
		{
			try
			{
				DataSet contractDS = GetDentalCareContractBypatientID_V2(patientID, DentalCareContractCreationType.FK);

				DataRow drContract = null;
				DataRow drDiagnosis = null;

				DataView dv = null;

				// Dashes and spaces are stripped before the compare below, so "556677-8899 " is
				// stored and compared as "5566778899". A null orgNo throws here.
				orgNo = orgNo.Replace("-", "");
				orgNo = orgNo.Replace(" ", "");

				// When the patient has several FK contracts, only the first row is reconciled.
				if (contractDS.Tables["SeDentalCareContract"].Rows.Count > 0)
				{
					drContract = contractDS.Tables["SeDentalCareContract"].Rows[0];

				}
				else
				{
					// -1 is the key of a row that has not been saved yet; new diagnosis rows below
					// copy it into SeDentalCareContract_ID.
					drContract = contractDS.Tables["SeDentalCareContract"].NewRow();
					// create new entry
					drContract["SeDentalCareContractID"] = -1;
					drContract["PatientActor_ID"] = patientID;
					drContract["CreationType"] = (int)DentalCareContractCreationType.FK;

					contractDS.Tables["SeDentalCareContract"].Rows.Add(drContract);
				}

				// Each column is written only when it is null or differs from the new value, so a
				// row with nothing new stays Unchanged and HasChanges below can skip the save.
				// Active is forced to true on every call that reaches this point.
				if (drContract["Active"] == DBNull.Value || !(bool)drContract["Active"])
				{
					drContract["Active"] = true;
				}

				if (drContract["OrganizationNumber"] == DBNull.Value || drContract["OrganizationNumber"].ToString() != orgNo)
				{
					drContract["OrganizationNumber"] = orgNo;
				}
				if (drContract["DentalCareContractID"] == DBNull.Value || drContract["DentalCareContractID"].ToString() != contractID)
				{
					drContract["DentalCareContractID"] = contractID;
				}

				if (drContract["CareProviderID"] == DBNull.Value || drContract["CareProviderID"].ToString() != careProviderID)
				{
					drContract["CareProviderID"] = careProviderID;
				}

				// Callers without a care provider pass -1, and that is stored as the contract
				// price.
				if (drContract["ContractPrice"] == DBNull.Value || Functions.NotDBNullDecimal(drContract["ContractPrice"]) != price)
				{
					drContract["ContractPrice"] = price;
				}

				// The DBNull test short-circuits first, so the DateTime cast only runs on a
				// non-null value.
				if (drContract["StartDate"] == DBNull.Value || (DateTime)drContract["StartDate"] != startDate)
				{
					drContract["StartDate"] = startDate;
				}

				if (drContract["EndDate"] == DBNull.Value || (DateTime)drContract["EndDate"] != endDate)
				{
					drContract["EndDate"] = endDate;
				}

				// Values "0", "-1" and anything of two characters or fewer count as no contract.
				// For example, "AB" goes to the removal branch and "123" keeps the contract.
				// Existing diagnosis rows whose codes are not in the list are left untouched;
				// codes are only added.
				if (contractID != "0" && contractID != "-1" && contractID.Length > 2)
				{
					dv = new DataView(contractDS.Tables["SeDentalCareContractDiagnosis"]);

					// New diagnosis rows get falling temporary keys within one call: the first new
					// code gets -1, the next -2, and so on.
					int diagID = -1;

					for (int i = 0; i < diagnosis.Count; i++)
					{
						// The view shows current rows, including rows added earlier in this loop,
						// so a code that is already stored or is repeated in the list adds no
						// second row.
						dv.RowFilter = "DiagnosisCode = " + diagnosis[i];
						if (dv.Count == 0)
						{
							drDiagnosis = contractDS.Tables["SeDentalCareContractDiagnosis"].NewRow();
							drDiagnosis["SeDentalCareContractDiagnosisID"] = diagID;
							drDiagnosis["SeDentalCareContract_ID"] = drContract["SeDentalCareContractID"];
							drDiagnosis["DiagnosisCode"] = diagnosis[i];

							contractDS.Tables["SeDentalCareContractDiagnosis"].Rows.Add(drDiagnosis);
							diagID--;
						}
					}
				}
				else
				{
					// A contract with a positive stored ID is marked deleted so the save removes
					// it. An unsaved new row is instead dropped by RejectChanges, which also
					// reverts every other pending edit in the set, so HasChanges is then false.
					if (Functions.NotDBNullInt(drContract["SeDentalCareContractID"]) > 0)
					{
						drContract.Delete();
					}
					else
					{
						contractDS.RejectChanges();
					}

				}



				if (contractDS.HasChanges())
				{
					// This calls the one-argument overload with the loaded set, not the
					// transactional overload above.
					SaveDentalCareContract_V2(contractDS);
				}
				return contractDS;
			}
			catch (System.Exception)
			{
				throw;
			}
		}




		#endregion
		#endregion


		#region deltabuffer

		/// <summary>
		/// Any exception is swallowed and null is returned, so callers must test for null rather
		/// than catch.
		/// </summary>
		public virtual DataSet GetSePreDefDentalContractByBusinessID_V2(int businessID)
		{
			try
			{
				TandenFetcher tf = new TandenFetcher();
				tf.LoginInfo = this.LoginInfo;

				DataSet result = tf.GetSePreDefDentalContractByBusinessID_V2(businessID);

				return result;
			}
			catch (System.Exception)
			{
				return null;
			}

		}

		/// <summary>
		/// The predefined contract table is saved first, and the set it returns feeds the diagnosis
		/// save. Diagnosis rows are saved only when the contract table has rows. Otherwise the
		/// input set comes back unchanged.
		/// </summary>
		public virtual DataSet UpdateSePreDefDentalContract_V2(DataSet updatedDataSet)
		{
			try
			{
				TandenModifier tm = new TandenModifier();
				tm.LoginInfo = this.LoginInfo;

				if (updatedDataSet.Tables.Contains("SePreDefDentalContract") && (updatedDataSet.Tables["SePreDefDentalContract"].Rows.Count > 0))
				{
					updatedDataSet = tm.UpdateSePreDefDentalContract_V2(updatedDataSet);

					if (updatedDataSet.Tables.Contains("SePreDefDentalContractDiagnosis") && (updatedDataSet.Tables["SePreDefDentalContractDiagnosis"].Rows.Count > 0))
					{
						updatedDataSet = tm.UpdateSePreDefDentalContractDiagnosis_V2(updatedDataSet);
					}
				}
				return updatedDataSet;
			}
			catch (System.Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Opens its own connection and transaction around a single modifier call. It commits on
		/// success; on failure it rolls back and rethrows. The finally block closes the connection
		/// after either outcome.
		/// </summary>
		public void CorrectClaimAmountResult(Guid requestID, int patientActorID, decimal amount)
		{
			TandenModifier fc = new TandenModifier();
			fc.LoginInfo = this.LoginInfo;

			SqlConnection conn = null;
			SqlTransaction transaction;

			conn = new SqlConnection(this.LoginInfo.ConnectionString);
			conn.Open();

			transaction = conn.BeginTransaction();

			try
			{
				fc.CorrectClaimAmountResult(ref conn, ref transaction, requestID, patientActorID, amount);

				transaction.Commit();

			}
			catch (System.Exception exp)
			{
				transaction.Rollback();
				throw exp;
			}
			finally
			{
				conn.Close();
			}
		}

		/// <summary>
		/// Thin wrapper that passes the request ID to the fetcher and returns its count.
		/// </summary>
		public int CountInvoiceByRequestID(Guid requestID)
		{

			TandenFetcher tf = new TandenFetcher();
			tf.LoginInfo = this.LoginInfo;

			try
			{
				int count = tf.CountInvoiceByRequestID(requestID);
				return count;
			}
			catch (System.Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Thin wrapper around the fetcher's count of contract messages for the patient.
		/// </summary>
		public int CountUnsubmittedDentalContractMsg(int patientID)
		{

			TandenFetcher tf = new TandenFetcher();
			tf.LoginInfo = this.LoginInfo;

			try
			{
				int count = tf.CountUnsubmittedDentalContractMsg(patientID);
				return count;
			}
			catch (System.Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Returns the fetcher's DataSet as is; includeTreatments is passed through unchanged.
		/// </summary>
		public System.Data.DataSet GetClaimMessageByRequestID(Guid requestID, bool includeTreatments)
		{

			TandenFetcher tf = new TandenFetcher();
			tf.LoginInfo = this.LoginInfo;

			try
			{
				DataSet dscontract = tf.GetClaimMessageByRequestID(requestID, includeTreatments);
				return dscontract;
			}
			catch (System.Exception exp)
			{
				throw exp;
			}
		}

		/// <summary>
		/// Passes Guid.Empty as the request ID to the two-argument overload.
		/// </summary>
		public virtual DataSet GetPreAssessmentClaimResponse_V2(int businessID)
		{
			return GetPreAssessmentClaimResponse_V2(businessID, Guid.Empty);
		}

		/// <summary>
		/// Fetches unhandled PreAssessment message rows for the business, optionally narrowed by
		/// request ID in the fetcher. For each row it deserializes the blob, picks the response
		/// type by the item's exact runtime type, and passes the response and its source row to
		/// AddPAClaimResponseRow_V2. The result holds the two tables built below and nothing else.
		/// </summary>
		public virtual DataSet GetPreAssessmentClaimResponse_V2(int businessID, Guid requestID)
		{
			TandenFetcher tf = new TandenFetcher();

			System.IO.MemoryStream memoryStream = null;

			object sfkResponse;
			OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType getMessageFkResponse = null;

			PreAssessmentClaimResponse2Type preassessmentResponse = null;
			PreAssessmentClaimResponseType preassessmentResponse2005 = null;

			tf.LoginInfo = this.LoginInfo;

			DataSet ds = tf.GetUnhandeledMessagesByBusinessID_V2(businessID, FKResoponseType.PreAssessment, requestID);

			DataSet tmpDS = new DataSet();

			// The table and column names set here are the shape of the returned set, and they are
			// what the row helper receives through tmpDS.
			tmpDS.Tables.Add(new DataTable("PreAssessmentClaimResponse"));
			tmpDS.Tables.Add(new DataTable("ItemResult"));

			tmpDS.Tables["PreAssessmentClaimResponse"].Columns.Add("RequestID", typeof(Guid));
			tmpDS.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimID", typeof(string));
			tmpDS.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
			tmpDS.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimStatus", typeof(string));
			tmpDS.Tables["PreAssessmentClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

			tmpDS.Tables["ItemResult"].Columns.Add("RequestID", typeof(Guid));
			tmpDS.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
			tmpDS.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(string));
			tmpDS.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(string));

			for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
			{
				tmpDS.Tables["PreAssessmentClaimResponse"].NewRow();

				System.Xml.Serialization.XmlSerializer x = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType));
				System.Runtime.Serialization.Formatters.Binary.BinaryFormatter b = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();

				b.Binder = new BusinessLogicSerializationBinder();

				// The blob column is cast straight to byte[], so a DBNull in XMLMessage throws
				// InvalidCastException.
				memoryStream = new System.IO.MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

				// The binder is attached before Deserialize so that it takes part in resolving the
				// serialized type names.
				sfkResponse = b.Deserialize(memoryStream);

				if (sfkResponse.GetType() == typeof(GetMessageResponseType))
				{
					getMessageFkResponse = (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)sfkResponse;
				}
				else
				{
					getMessageFkResponse = ((OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)sfkResponse);
				}

				// This is an exact type comparison, so only PreAssessmentClaimResponseType goes
				// here. Every other item is cast to PreAssessmentClaimResponse2Type, and an item
				// of an unrelated type throws InvalidCastException.
				if (getMessageFkResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.PreAssessmentClaimResponseType))
				{
					preassessmentResponse2005 = ((PreAssessmentClaimResponseType)getMessageFkResponse.Item);

					AddPAClaimResponseRow_V2(ref tmpDS, preassessmentResponse2005, ds.Tables["SeFKResponseMessage"].Rows[i]);
					memoryStream.Close();
				}
				else
				{
					preassessmentResponse = ((PreAssessmentClaimResponse2Type)getMessageFkResponse.Item);
					AddPAClaimResponseRow_V2(ref tmpDS, preassessmentResponse, ds.Tables["SeFKResponseMessage"].Rows[i]);
					memoryStream.Close();
				}

				// Both references are cleared at the end of each pass so the next message never
				// sees a value from the one before.
				preassessmentResponse = null;
				preassessmentResponse2005 = null;
			}

			return tmpDS;
		}

		/// <summary>
		/// Builds one row per unhandled Subscription message, with RequestID, ContractID,
		/// AtbUsageTotal and the ReceivedTime of the stored row. Each message item is cast straight
		/// to SubscriptionDentalCareNotificationResponseType.
		/// </summary>
		public virtual DataSet GetSubscriptionDentalCareNotificationResponse_V2(int businessID)
		{

			TandenFetcher tf = new TandenFetcher();

			System.IO.MemoryStream memoryStream = null;

			object sfkResponse;
			OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType getMessageFkResponse = null;

			SubscriptionDentalCareNotificationResponseType subscriptionresponse = null;

			tf.LoginInfo = this.LoginInfo;

			DataSet ds = tf.GetUnhandeledMessagesByBusinessID_V2(businessID, FKResoponseType.Subscription);

			DataSet tmpDS = new DataSet();

			tmpDS.Tables.Add(new DataTable("SubscriptionDentalCareNotificationResponse"));

			DataRow row = null;

			tmpDS.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RequestID", typeof(Guid));
			tmpDS.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ContractID", typeof(string));
			tmpDS.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
			tmpDS.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

			for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
			{
				row = tmpDS.Tables["SubscriptionDentalCareNotificationResponse"].NewRow();
				System.Xml.Serialization.XmlSerializer x = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType));
				System.Runtime.Serialization.Formatters.Binary.BinaryFormatter b = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();

				b.Binder = new BusinessLogicSerializationBinder();

				memoryStream = new System.IO.MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

				sfkResponse = b.Deserialize(memoryStream);

				if (sfkResponse.GetType() == typeof(GetMessageResponseType))
				{
					getMessageFkResponse = (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)sfkResponse;
				}
				else
				{
					getMessageFkResponse = ((OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)sfkResponse);
				}

				// An item of any other type throws InvalidCastException and ends the whole read.
				subscriptionresponse = ((SubscriptionDentalCareNotificationResponseType)getMessageFkResponse.Item);

				// The stream can be closed here because the response object is already fully built
				// from it.
				memoryStream.Close();

				// new Guid throws FormatException when requestid is not a valid GUID string.
				row["RequestID"] = new Guid(subscriptionresponse.requestid);
				row["ContractID"] = subscriptionresponse.contractid;

				// An empty usage total is stored as 0, so "" becomes 0 and "12.5" becomes 12.5,
				// parsed with the current culture.
				if (subscriptionresponse.atbusagetotal != "")
				{
					row["AtbUsageTotal"] = decimal.Parse(subscriptionresponse.atbusagetotal);
				}
				else
				{
					row["AtbUsageTotal"] = 0;
				}
				// ReceivedTime comes from the stored message row, not from the response body.
				row["ReceivedTime"] = (DateTime)ds.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];

				tmpDS.Tables["SubscriptionDentalCareNotificationResponse"].Rows.Add(row);
			}
			return tmpDS;
		}

		/// <summary>
		/// Reads every unhandled Payment message for the business into a header table and a
		/// ReimbursedClaim table. No DataRelation is defined: claim rows point back to their header
		/// by value only, through SeFKResponseMessageID and Payment_ID.
		/// GetPaymentSpecificationByID_V2 builds the same shape, so callers can treat both results
		/// alike.
		/// </summary>
		public virtual DataSet GetPaymentSpecificationResponse_V2(int businessID)
		{
			TandenFetcher tf = new TandenFetcher();

			System.IO.MemoryStream memoryStream = null;

			object sfkResponse;
			OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType getMessageFkResponse = null;

			PaymentSpecificationResponse2Type paymentresponse = null;
			PaymentSpecificationResponseType paymentresponse2005 = null;

			tf.LoginInfo = this.LoginInfo;

			DataSet ds = tf.GetUnhandeledMessagesByBusinessID_V2(businessID, FKResoponseType.Payment);

			DataSet tmpDS = new DataSet();

			tmpDS.Tables.Add(new DataTable("PaymentSpecificationResponse"));
			tmpDS.Tables.Add(new DataTable("ReimbursedClaim"));

			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(Guid));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID", typeof(string));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID", typeof(string));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount", typeof(decimal));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", typeof(DateTime));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

			// These two columns record which stored message row produced the header, so a caller
			// can act on that message later.
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(Guid));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));

			tmpDS.Tables["ReimbursedClaim"].Columns.Add("RequestID", typeof(Guid));
			tmpDS.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
			tmpDS.Tables["ReimbursedClaim"].Columns.Add("ClaimID", typeof(string));
			tmpDS.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", typeof(string));
			tmpDS.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", typeof(decimal));

			tmpDS.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity", typeof(string));
			tmpDS.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", typeof(string));

			for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
			{
				System.Xml.Serialization.XmlSerializer x = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType));
				System.Runtime.Serialization.Formatters.Binary.BinaryFormatter binary = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
				binary.Binder = new BusinessLogicSerializationBinder();

				memoryStream = new System.IO.MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

				sfkResponse = binary.Deserialize(memoryStream);

				if (sfkResponse.GetType() == typeof(GetMessageResponseType))
				{
					getMessageFkResponse = (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)sfkResponse;
				}
				else
				{
					getMessageFkResponse = (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)sfkResponse;
				}

				// Exact runtime type picks the overload: PaymentSpecificationResponseType goes to
				// the first AddPaymentResponseRow_V2, and anything else is cast to
				// PaymentSpecificationResponse2Type.
				if (getMessageFkResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.PaymentSpecificationResponseType))
				{
					paymentresponse2005 = ((PaymentSpecificationResponseType)getMessageFkResponse.Item);

					AddPaymentResponseRow_V2(ref tmpDS, paymentresponse2005, ds.Tables["SeFKResponseMessage"].Rows[i]);
					memoryStream.Close();
				}
				else
				{
					paymentresponse = ((PaymentSpecificationResponse2Type)getMessageFkResponse.Item);

					AddPaymentResponseRow_V2(ref tmpDS, paymentresponse, ds.Tables["SeFKResponseMessage"].Rows[i]);
					memoryStream.Close();
				}
				paymentresponse = null;
				paymentresponse2005 = null;
			}

			return tmpDS;
		}

		/// <summary>
		/// Adds the header row before any claim rows. Then, for each reimbursed claim, it adds one
		/// ReimbursedClaim row carrying the message ID, payment ID and request GUID. This overload
		/// never fills PatientIdentity or OriginalClaimID, so both stay DBNull.
		/// </summary>
		void AddPaymentResponseRow_V2(ref DataSet ds, PaymentSpecificationResponseType response, DataRow drResponse)
		{
			DataRow drNewPaymentSpecificationResponse = ds.Tables["PaymentSpecificationResponse"].NewRow();
			DataRow row = null;

			// The stored GUID is read through ToString and parsed, which works whether the column
			// holds a Guid or a string. A DBNull value becomes "" and throws FormatException.
			drNewPaymentSpecificationResponse["SeFKResponseMessageRequestID"] = new Guid(drResponse["SeFKResponseMessageGUID"].ToString());
			drNewPaymentSpecificationResponse["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];

			drNewPaymentSpecificationResponse["RequestID"] = new Guid(response.requestid);
			drNewPaymentSpecificationResponse["ClinicID"] = response.clinicid;
			drNewPaymentSpecificationResponse["PaymentID"] = response.paymentid;
			drNewPaymentSpecificationResponse["TotalAmount"] = response.totalamount;
			drNewPaymentSpecificationResponse["IssueDate"] = response.issuedate;
			drNewPaymentSpecificationResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];

			ds.Tables["PaymentSpecificationResponse"].Rows.Add(drNewPaymentSpecificationResponse);

			// With no reimbursed claims, only the header row is added.
			if (response.reimbursedclaim != null)
			{
				for (int i = 0; i < response.reimbursedclaim.Length; i++)
				{
					row = ds.Tables["ReimbursedClaim"].NewRow();
					row["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
					row["Payment_ID"] = response.paymentid;
					row["RequestID"] = new Guid(response.requestid);
					row["ClaimID"] = response.reimbursedclaim[i].claimid;
					row["ClaimAmount"] = response.reimbursedclaim[i].claimamount;

					ds.Tables["ReimbursedClaim"].Rows.Add(row);
				}
			}
		}

		/// <summary>
		/// Same as the overload above, except that each claim row also gets PatientIdentity from
		/// the claim's Item and OriginalClaimID. Either column is left DBNull when its source is
		/// null.
		/// </summary>
		void AddPaymentResponseRow_V2(ref DataSet ds, PaymentSpecificationResponse2Type response, DataRow drResponse)
		{
			DataRow drNewPaymentSpecificationResponse = ds.Tables["PaymentSpecificationResponse"].NewRow();
			DataRow row = null;

			drNewPaymentSpecificationResponse["SeFKResponseMessageRequestID"] = new Guid(drResponse["SeFKResponseMessageGUID"].ToString());
			drNewPaymentSpecificationResponse["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];

			drNewPaymentSpecificationResponse["RequestID"] = new Guid(response.requestid);
			drNewPaymentSpecificationResponse["ClinicID"] = response.clinicid;
			drNewPaymentSpecificationResponse["PaymentID"] = response.paymentid;
			drNewPaymentSpecificationResponse["TotalAmount"] = response.totalamount;
			drNewPaymentSpecificationResponse["IssueDate"] = response.issuedate;
			drNewPaymentSpecificationResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];

			ds.Tables["PaymentSpecificationResponse"].Rows.Add(drNewPaymentSpecificationResponse);

			if (response.reimbursedclaim != null)
			{
				for (int i = 0; i < response.reimbursedclaim.Length; i++)
				{
					row = ds.Tables["ReimbursedClaim"].NewRow();

					row["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
					row["Payment_ID"] = response.paymentid;
					row["RequestID"] = new Guid(response.requestid);
					row["ClaimID"] = response.reimbursedclaim[i].claimid;
					row["ClaimAmount"] = response.reimbursedclaim[i].claimamount;

					if (response.reimbursedclaim[i].Item != null)
					{
						row["PatientIdentity"] = response.reimbursedclaim[i].Item;
					}
					if (response.reimbursedclaim[i].originalclaimid != null)
					{
						row["OriginalClaimID"] = response.reimbursedclaim[i].originalclaimid;
					}

					ds.Tables["ReimbursedClaim"].Rows.Add(row);
				}
			}
		}

		/// <summary>
		/// Picks the lookup by the arguments. When requestID is Guid.Empty, the rows are fetched by
		/// message ID; otherwise they are fetched by request ID, and SeFKResponseMessageID is not
		/// used. For example, (Guid.Empty, 42) calls GetPaymentSpecificationByMessageID_V2(42).
		/// Each row is then decoded exactly as in GetPaymentSpecificationResponse_V2.
		/// </summary>
		public DataSet GetPaymentSpecificationByID_V2(Guid requestID, int SeFKResponseMessageID)
		{
			TandenFetcher tf = new TandenFetcher();

			System.IO.MemoryStream memoryStream = null;

			OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType getMessageFkResponse = null;
			object sfkResponse = null;

			PaymentSpecificationResponse2Type payResponse = null;
			PaymentSpecificationResponseType paymentresponse2005 = null;

			tf.LoginInfo = this.LoginInfo;
			DataSet ds = null;

			if (requestID == Guid.Empty)
			{
				ds = tf.GetPaymentSpecificationByMessageID_V2(SeFKResponseMessageID);
			}
			else
			{
				ds = tf.GetPaymentSpecificationByRequestID_V2(requestID);
			}

			DataSet tmpDS = new DataSet();

			tmpDS.Tables.Add(new DataTable("PaymentSpecificationResponse"));
			tmpDS.Tables.Add(new DataTable("ReimbursedClaim"));

			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(Guid));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID", typeof(string));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID", typeof(string));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount", typeof(decimal));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", typeof(DateTime));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(Guid));
			tmpDS.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));

			tmpDS.Tables["ReimbursedClaim"].Columns.Add("RequestID", typeof(Guid));
			tmpDS.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
			tmpDS.Tables["ReimbursedClaim"].Columns.Add("ClaimID", typeof(string));
			tmpDS.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", typeof(string));
			tmpDS.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", typeof(decimal));

			tmpDS.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity", typeof(string));
			tmpDS.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", typeof(string));

			for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
			{
				tmpDS.Tables["PaymentSpecificationResponse"].NewRow();

				System.Xml.Serialization.XmlSerializer x = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType));
				System.Runtime.Serialization.Formatters.Binary.BinaryFormatter b = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();

				b.Binder = new BusinessLogicSerializationBinder();

				memoryStream = new System.IO.MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

				sfkResponse = b.Deserialize(memoryStream);


				if (sfkResponse.GetType() == typeof(GetMessageResponseType))
				{
					getMessageFkResponse = (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)sfkResponse;
				}
				else
				{
					getMessageFkResponse = (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)sfkResponse;
				}

				// The same exact-type test as in the unhandled-message reader sends each item to
				// the matching AddPaymentResponseRow_V2 overload.
				if (getMessageFkResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.PaymentSpecificationResponseType))
				{
					paymentresponse2005 = ((PaymentSpecificationResponseType)getMessageFkResponse.Item);

					AddPaymentResponseRow_V2(ref tmpDS, paymentresponse2005, ds.Tables["SeFKResponseMessage"].Rows[i]);
					memoryStream.Close();

				}
				else
				{
					payResponse = ((PaymentSpecificationResponse2Type)getMessageFkResponse.Item);

					AddPaymentResponseRow_V2(ref tmpDS, payResponse, ds.Tables["SeFKResponseMessage"].Rows[i]);
					memoryStream.Close();
				}

				// Both references are cleared at the end of each pass, as in the other readers, so
				// no response carries over into the next row.
				payResponse = null;
				paymentresponse2005 = null;

			}

			return tmpDS;
		}



		#endregion


	}
}
