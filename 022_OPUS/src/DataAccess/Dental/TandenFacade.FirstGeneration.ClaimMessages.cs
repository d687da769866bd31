/*
 * Wraps TandenFetcher and TandenModifier calls for claim messages, dental care contracts and
 * dental examinations, and sends claims and pre-assessment claims to the Tanden web service. The
 * simple getters copy LoginInfo onto a new fetcher or modifier and return null, or 0 for a count,
 * on any exception. ProcessDentalCareContractResponses takes the subscription and error responses
 * and matches them by RequestID to the clinic's unhandled contract messages. It then saves the
 * updated rows and marks the responses handled in one transaction. The two send methods build a
 * request from SEClaimMessage and its treatment rows, attach the clinic certificate and map
 * failures to OpusException. On a receipt they mark the claim row submitted and save it through
 * UpdateSeClaimMessageTable.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Net;
using System.Runtime.Serialization.Formatters.Binary;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Helpers;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV1;
using ClaimType = OPUS.DataAccess.Dental.TandenV1.ClaimType;


namespace OPUS.DataAccess.Dental
{
	public partial class TandenFacade: Base
	{


		/// <summary>
		/// Saves the claim message DataSet on the caller's open connection and transaction, and
		/// replaces the caller's ds with the DataSet the modifier returns. It always returns true;
		/// exceptions reach the caller, which owns the rollback, the commit and closing the
		/// connection.
		/// </summary>
		private bool UpdateSeClaimMessageTable(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds)
		{
            var tm = new TandenModifier();
			tm.LoginInfo = LoginInfo;
			ds = tm.SaveSEClaimMessage(ref sqlConn, ref sqlTransaction, ds);
			return true;
		}




		/// <summary>
		/// Any fetch error is swallowed and turned into a null result, so callers must test for
		/// null instead of catching. The getters below follow the same pattern.
		/// </summary>
		public virtual DataSet GetClaimMessageByClinicID(string clinicID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetClaimMessageByClinicID(clinicID);

				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}



		/// <summary>
		/// Returns null on any error, the same as an empty result would look to a caller that only
		/// tests for null.
		/// </summary>
		public DataSet GetClaimMessageInfoByClinicID(string clinicID, int fkActorID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetClaimMessageInfoByClinicID(clinicID, fkActorID);

				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		/// <summary>
		/// Subscription data is read per clinic and FK actor; any error yields null.
		/// </summary>
		public DataSet GetSubscriptionInfoByClinicID(string clinicID, int fkActorID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetSubscriptionInfoByClinicID(clinicID, fkActorID);

				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		/// <summary>
		/// Only unhandled claim messages for the clinic are fetched; any error yields null.
		/// </summary>
		public virtual DataSet GetUnHandledClaimMessageByClinicID(string clinicID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetUnHandledClaimMessageByClinicID(clinicID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		/// <summary>
		/// The treated list is passed unchanged to the fetcher. ProcessDentalCareContractResponses
		/// calls this with a list holding only -1.
		/// </summary>
		public virtual DataSet GetDentalCareContractsByClinicID(string clinicID, List<short> treated)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetDentalCareContractsByClinicID(clinicID, treated);

				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		/// <summary>
		/// Looks up a single claim message by its ID; any error yields null.
		/// </summary>
		public virtual DataSet GetClaimMessageByID(int ID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetClaimMessageByID(ID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		/// <summary>
		/// Takes a list of record IDs; any error yields null.
		/// </summary>
		public virtual DataSet GetClaimMessageByRecordID(List<int> recordID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetClaimMessageByRecordID(recordID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}
	
		/// <summary>
		/// Same as GetClaimMessageByRecordID, but calls the fetcher's new-message query.
		/// </summary>
		public virtual DataSet GetNewClaimMessageByRecordID(List<int> recordID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetNewClaimMessageByRecordID(recordID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		/// <summary>
		/// A failed query returns 0, which callers cannot tell apart from having no previous
		/// claims.
		/// </summary>
		public int CountPreviousClaims(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				int countClaims = tf.CountPreviousClaims(ClinicID, PatientID, date, onlyNonSubmitted);

				return countClaims;
			}
			catch (Exception ex)
			{
				return 0;
			}
		}

		/// <summary>
		/// Returns the fetcher's treatment period start data for the actor, or null on error.
		/// </summary>
		public DataSet GetTreatmentPeriodStart(int actorID)
		{
			try
			{
                var tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
				DataSet tmpDs = tandenFetcher.GetTreatmentPeriodStart(actorID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		/// <summary>
		/// Returns the examination DataSet, or null on any error.
		/// </summary>
		public virtual DataSet GetDentalExaminationById(int ExaminationID)
		{
			try
			{
                var tandenFetcher = new TandenFetcher();
				tandenFetcher.LoginInfo = LoginInfo;
				DataSet tmpDs = tandenFetcher.GetDentalExaminationById(ExaminationID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		/// <summary>
		/// Returns the FI variant of the examination DataSet, or null on any error.
		/// </summary>
		public virtual DataSet GetDentalExaminationFIById(int ExaminationID)
		{
			try
			{
                var tandenFetcher = new TandenFetcher();
				tandenFetcher.LoginInfo = LoginInfo;
				DataSet tmpDs = tandenFetcher.GetDentalExaminationFIById(ExaminationID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		/// <summary>
		/// Returns the DataSet the modifier hands back after the insert, or null on failure. The
		/// caller must not treat null as its original DataSet.
		/// </summary>
		public virtual DataSet InsertDentalExaminationFI(DataSet dataSetToUse)
		{
			try
			{
				var modifier = new TandenModifier();
				modifier.LoginInfo = LoginInfo;
				dataSetToUse = modifier.InsertDentalExaminationFI(dataSetToUse);
				return dataSetToUse;
			}
			catch (Exception ex)
			{
				return null;
			}
		}


		/// <summary>
		/// The contract responses are applied before the error responses. So when both exist for
		/// one RequestID, the contract loop sets the message to OK and the error loop then skips
		/// it. The updated dsUnHandled is returned after the save.
		/// </summary>
		public virtual DataSet ProcessDentalCareContractResponses(int businessID, string clinicID)
		{
            var tf = new TandenFetcher();
			var updater = new TandenModifier();
			SqlTransaction trans = null;
			SqlConnection sqlConn = null;

			tf.LoginInfo = LoginInfo;
			updater.LoginInfo = LoginInfo;

			List<short> treated = new List<short>();
			// The unhandled-contract fetch is filtered with a single value, -1.
			treated.Add(-1);

			// Get the newly processed responsemessages from database
			DataSet dsResponses = this.GetDentalCareContractResponse(businessID);
			// Three reads happen before any write: parsed contract responses, the clinic's
			// contract rows with their messages, and parsed error responses.
			DataSet dsUnHandled = this.GetDentalCareContractsByClinicID(clinicID, treated);
			DataSet dsErrors = this.GetErrorResponse(businessID);

			DataView viewSeDentalCareContract = new DataView(dsUnHandled.Tables["SeDentalCareContract"]);
			DataView viewSeMessage = new DataView(dsUnHandled.Tables["SeDentalCareContractMessage"]);
			DataRow currentContractResponse = null;
			List<Guid> handledMessages = new List<Guid>();

			// Handle contracts
			for (int i = 0; i < dsResponses.Tables["ContractResponse"].Rows.Count; i++)
			{
				currentContractResponse = dsResponses.Tables["ContractResponse"].Rows[i];
				// Each response is matched to a contract message by its RequestID, compared as
				// quoted text in the filter. Only the first matching message is used.
				viewSeMessage.RowFilter = " RequestID = '" + currentContractResponse["RequestID"].ToString() + "'";
				if (viewSeMessage.Count > 0)
				{
					// A message already marked OK is left unchanged. Its RequestID is still added
					// to handledMessages below, so the response is marked handled anyway.
					if (Functions.NotDBNullInt(viewSeMessage[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK)
					{
						// The contract row is located by both its contract ID and the message's
						// ID. The code then writes to the first match without checking the count.
						viewSeDentalCareContract.RowFilter = " SeDentalCareContractID = " + viewSeMessage[0]["SeDentalCareContract_ID"].ToString() + " AND SeDentalCareContractMessageID = " + viewSeMessage[0]["SeDentalCareContractMessageID"].ToString();
						// Set DentalCarecontractID
						viewSeDentalCareContract[0]["DentalCareContractID"] = currentContractResponse["ContractID"];

						// Marks the message OK, takes the response's received time, clears any
						// earlier error text and stores the ATB usage total.
						viewSeMessage[0]["ReceivedStatus"] = (int)FKResponseResultType.OK;
						viewSeMessage[0]["ReceivedDate"] = currentContractResponse["ReceivedTime"];
						viewSeMessage[0]["ResponseMessage"] = "";
						viewSeMessage[0]["ATBResponse"] = currentContractResponse["AtbUsageTotal"];
					}
					// The RequestID is recorded whether or not the message changed.
					handledMessages.Add(new Guid(currentContractResponse["RequestID"].ToString()));
				}
			}

			//Handle errors
			DataRow currentErrorResponse = null;
			for (int i = 0; i < dsErrors.Tables["ErrorResponse"].Rows.Count; i++)
			{
				currentErrorResponse = dsErrors.Tables["ErrorResponse"].Rows[i];
				// Error responses use the same RequestID matching as the contract loop.
				viewSeMessage.RowFilter = "RequestID = '" + currentErrorResponse["RequestID"].ToString() + "'";

				if (viewSeMessage.Count > 0)
				{
					// Unlike the contract loop, an error whose message is already OK is not added
					// to handledMessages. That response is therefore not marked handled by this
					// call.
					if (Functions.NotDBNullInt(viewSeMessage[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK)
					{
						viewSeMessage[0]["ResponseMessage"] = currentErrorResponse["ErrorText"];

						// The error text is kept in ResponseMessage, and the message gets status
						// NotOk with the error's received time.
						viewSeMessage[0]["ReceivedStatus"] = FKResponseResultType.NotOk;
						viewSeMessage[0]["ReceivedDate"] = currentErrorResponse["ReceivedTime"];
						handledMessages.Add(new Guid(currentErrorResponse["RequestID"].ToString()));
					}
				}
			}

			// Save changes if any and mark responses as handled

			try
			{
                // Both branches mark the handled responses inside a transaction. Contract rows are
                // saved first, in the same transaction, only when some row changed, so the
                // contract update and the handled flags commit or roll back together.
                if (dsUnHandled.HasChanges())
                {
                    sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                    sqlConn.Open();
                    trans = sqlConn.BeginTransaction();
                    this.TandenSaveDentalCareContract(dsUnHandled, ref trans, ref sqlConn);
                    updater.SaveHandledFKResponseMessages(ref sqlConn, ref trans, handledMessages);
                    trans.Commit();
                }
                else
                {
                    sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                    sqlConn.Open();
                    trans = sqlConn.BeginTransaction();
                    updater.SaveHandledFKResponseMessages(ref sqlConn, ref trans, handledMessages);
                    trans.Commit();
                }
                   

				// Returns the DataSet that holds the applied changes.
				return dsUnHandled;
			}
			catch (Exception e)
			{
				// Rollback just in case something weird would happend
				if (trans != null) trans.Rollback();
				// The transaction is rolled back before rethrowing, and the finally block always
				// closes the connection.
				throw e;
			}
			finally
			{
				if (sqlConn != null) sqlConn.Close();
			}

		}

		/// <summary>
		/// Builds a flat ContractResponse table, one row per unhandled subscription message for the
		/// business. Every row yields a result, and one message that cannot be deserialized or
		/// parsed aborts the whole call.
		/// </summary>
		public virtual DataSet GetDentalCareContractResponse(int businessID)
		{
			DataSet dsResult;
			MemoryStream Stream = null;
			SubscriptionDentalCareNotificationResponseType contractResponse = null;
            var tf = new TandenFetcher();
			tf.LoginInfo = LoginInfo;
			// Only subscription-type messages are fetched here; GetSubmitClaimResponse fetches the
			// claim type.
			DataSet tmpDentalCareContractResponseSet = tf.GetUnhandeledMessagesByBusinessID(businessID, FKResoponseType.Subscription);
			DataSet serializedResponses = new DataSet();

			serializedResponses.Tables.Add(new DataTable("ContractResponse"));

			DataRow resultsRow = null;

			serializedResponses.Tables["ContractResponse"].Columns.Add("RequestID", typeof(Guid));
			serializedResponses.Tables["ContractResponse"].Columns.Add("ContractID", typeof(int));
			serializedResponses.Tables["ContractResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
			serializedResponses.Tables["ContractResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));

			// serializa all messages and put them in a new result dataset
			for (int i = 0; i < tmpDentalCareContractResponseSet.Tables["SeFKResponseMessage"].Rows.Count; i++)
			{
				resultsRow = serializedResponses.Tables["ContractResponse"].NewRow();

				XmlSerializer mySerializerXml = new XmlSerializer(typeof(GetMessageResponseType));

				// Variable binder is beign used when running on .NET versions above 2.0
				var formatter = new BinaryFormatter();
				// The binder resolves the serialized types when the stored bytes are deserialized.
				formatter.Binder = new BusinessLogicSerializationBinder();

				// Despite its name, the XMLMessage column holds BinaryFormatter bytes of a
				// GetMessageResponseType. Its Item must be a subscription notification, or the
				// cast throws InvalidCastException.
				Stream = new MemoryStream((byte[])tmpDentalCareContractResponseSet.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
				contractResponse = (SubscriptionDentalCareNotificationResponseType)((GetMessageResponseType)formatter.Deserialize(Stream)).Item;
				Stream.Close();

				resultsRow["RequestID"] = new Guid(contractResponse.requestid);
				// The lowercase name still reaches the ContractID column, because DataTable column
				// lookup falls back to a case-insensitive match. The contract id and ATB total are
				// parsed with the current culture, and bad text throws FormatException.
				resultsRow["contractID"] = int.Parse(contractResponse.contractid);
				resultsRow["AtbUsageTotal"] = decimal.Parse(contractResponse.atbusagetotal);
				// The received time comes from the stored message row, not from the deserialized
				// response.
				resultsRow["ReceivedTime"] = (DateTime)tmpDentalCareContractResponseSet.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];

				serializedResponses.Tables["ContractResponse"].Rows.Add(resultsRow);
			}

			dsResult = serializedResponses;
			return dsResult;
		}

		/// <summary>
		/// Returns two tables linked by RequestID: one ClaimResponse row per unhandled claim
		/// message, and zero or more FailedReimbursement rows for each.
		/// </summary>
		public virtual DataSet GetSubmitClaimResponse(int businessID)
		{
			DataSet dsResult;
			MemoryStream Stream = null;
			ClaimResponseType claimResponse = null;
            var tf = new TandenFetcher();
			tf.LoginInfo = LoginInfo;
			// Only claim-type messages are fetched here.
			DataSet tmpClaimResponseSet = tf.GetUnhandeledMessagesByBusinessID(businessID, FKResoponseType.Claim);
			DataSet serializedClaimResponses = new DataSet();

			serializedClaimResponses.Tables.Add(new DataTable("ClaimResponse"));
			serializedClaimResponses.Tables.Add(new DataTable("FailedReimbursement"));

			DataRow resultsRow = null;
			DataRow refundResultsRow = null;

			serializedClaimResponses.Tables["ClaimResponse"].Columns.Add("RequestID", typeof(Guid));
			serializedClaimResponses.Tables["ClaimResponse"].Columns.Add("ClaimID", typeof(string));
			serializedClaimResponses.Tables["ClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
			serializedClaimResponses.Tables["ClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));


			serializedClaimResponses.Tables["FailedReimbursement"].Columns.Add("RequestID", typeof(Guid));
			serializedClaimResponses.Tables["FailedReimbursement"].Columns.Add("ItemID", typeof(int));
			serializedClaimResponses.Tables["FailedReimbursement"].Columns.Add("ReimbursementComment", typeof(string));

			// serializa all messages and put them in a new result dataset
			for (int i = 0; i < tmpClaimResponseSet.Tables["SeFKResponseMessage"].Rows.Count; i++)
			{

				resultsRow = serializedClaimResponses.Tables["ClaimResponse"].NewRow();

				XmlSerializer mySerializerXml = new XmlSerializer(typeof(GetMessageResponseType));

				// Variable binder is beign used when running on .NET versions above 2.0
				var formatter = new BinaryFormatter();
				formatter.Binder = new BusinessLogicSerializationBinder();

				Stream = new MemoryStream((byte[])tmpClaimResponseSet.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
				// The stored bytes are deserialized as in GetDentalCareContractResponse, but the
				// Item is cast to ClaimResponseType.
				claimResponse = (ClaimResponseType)((GetMessageResponseType)formatter.Deserialize(Stream)).Item;
				Stream.Close();

				resultsRow["RequestID"] = new Guid(claimResponse.requestid);
				resultsRow["ClaimID"] = claimResponse.claimid;
				resultsRow["ReceivedTime"] = (DateTime)tmpClaimResponseSet.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];

				// A null or empty claim amount is stored as 0; any other value is parsed as a
				// decimal.
				if (!string.IsNullOrEmpty(claimResponse.claimamount)) resultsRow["ClaimAmount"] = decimal.Parse(claimResponse.claimamount);
				else resultsRow["ClaimAmount"] = 0;

				serializedClaimResponses.Tables["ClaimResponse"].Rows.Add(resultsRow);

				// FailedReimbursement
				// ===================
				// This part of the response message might be null. Check before using.
				if (claimResponse.failedreimbursement != null)
				{
					// There are failed reimbursements in the response message
					for (int ii = 0;ii < claimResponse.failedreimbursement.Length;ii++)
					{
						refundResultsRow = serializedClaimResponses.Tables["FailedReimbursement"].NewRow();

						refundResultsRow["RequestID"] = new Guid(claimResponse.requestid);
						// Each failed item keeps the response's RequestID, its item id parsed as
						// an int, and FK's comment.
						refundResultsRow["ItemID"] = int.Parse(claimResponse.failedreimbursement[ii].itemid);
						refundResultsRow["ReimbursementComment"] = claimResponse.failedreimbursement[ii].reimbursementcomment;
						serializedClaimResponses.Tables["FailedReimbursement"].Rows.Add(refundResultsRow);
					}
				}
			}

			dsResult = serializedClaimResponses;

			return dsResult;
		}

		/// <summary>
		/// Sends only the first SEClaimMessage row, together with every row in
		/// SEClaimMessageTreatments, whatever claim those rows belong to. It returns the RequestID
		/// when FK answers with a receipt and the row is saved. Otherwise it returns Guid.Empty or
		/// throws.
		/// </summary>
		public virtual Guid TandenPreAssessmentClaimRequest(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			var claimRequest = new ClaimType();
			OpusException opusEx = null;
			ResponseType responseType = null;

			try
			{
				// With no claim rows, nothing is sent and Guid.Empty is returned.
				if (ds.Tables["SEClaimMessage"].Rows.Count < 1) return Guid.Empty;

				// webservice claimrequestobject
                var idChoice = ItemChoiceType1.socialsecuritynumber;
                var tandenService = new TandenService(UrlEndpoint);
                // The clinic certificate is attached before the request is built, so certificate
                // errors surface through the catch below.
                tandenService.ClientCertificates.Add(this.GetTandenCertificate(businessID));

				// get one row (claim and treatment items)
				DataRow claimRow = null;
				DataRow claimTreatmentRow = null;
				string patienID = "";

				claimRow = ds.Tables["SEClaimMessage"].Rows[0];
				// GetPatientIdentity can change idChoice through ref, and that value later becomes
				// ItemElementName, the kind of patient identifier sent.
				patienID = this.GetPatientIdentity((int)claimRow["PatientActor_ID"], ref idChoice, country, displayedPersonalNo, euCertificate, passportNo);

				// if requestID already exists
				if (claimRow["RequestID"] != System.DBNull.Value) claimRequest.requestid = claimRow["RequestID"].ToString();
				else
				{
					// A stored RequestID is reused, so a resend keeps the same id. A new one is
					// written back to the row so it is saved with the claim.
					claimRequest.requestid = Guid.NewGuid().ToString();
					claimRow["RequestID"] = new Guid(claimRequest.requestid);
				}

				claimRequest.productname = _productname;
				claimRequest.versionnumber = _productVersion;
				// Hyphens and spaces are stripped, so an organisation number such as "12-34 56" is
				// sent as "123456".
				claimRequest.organizationnumber = organizationNo.Replace("-", "");
				claimRequest.organizationnumber = claimRequest.organizationnumber.Replace(" ", "");
				claimRequest.clinicid = Functions.NotDBNullInt(claimRow["ClinicID"]).ToString();
				claimRequest.vendorname = _vendorname;
				claimRequest.userid = strUserSSN.Replace("-", "");
				claimRequest.dentistid = Functions.NotDBNullString(claimRow["ProviderSocialInsuranceNo"]).Replace("-", "");
				claimRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.PreAssessmentClaim;
				claimRequest.ItemElementName = idChoice;
				claimRequest.Item = patienID;

				// if it has a claimID, include it in the request
				if (claimRow["ClaimID"] != DBNull.Value && (int)claimRow["ClaimID"] != 0) claimRequest.claimid = Functions.NotDBNullString(claimRow["ClaimID"]).ToString();
				// Without the Specified flag set, XmlSerializer leaves shsinvokedinterface out of
				// the request.
				claimRequest.shsinvokedinterfaceSpecified = true;

				// add all treatment items to the treatment object
				claimRequest.treatment = new ClaimTypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];

				for (var i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
				{
					// get one row
					claimTreatmentRow = ds.Tables["SEClaimMessageTreatments"].Rows[i];
					claimRequest.treatment[i] = new ClaimTypeTreatment();
					claimRequest.treatment[i].itemid = Functions.NotDBNullInt(claimTreatmentRow["ItemID"]).ToString();
					// Diagnosis codes are zero-padded to four characters, so "12" is sent as
					// "0012". Longer codes pass unchanged.
					claimRequest.treatment[i].diagnosis = Functions.NotDBNullString(claimTreatmentRow["DiagnosisCode"]).PadLeft(4, '0');
					claimRequest.treatment[i].treatment = Functions.NotDBNullString(claimTreatmentRow["TreatmentCode"]);

					if (claimTreatmentRow["AlternateTreatmentCode"] != DBNull.Value && claimTreatmentRow["AlternateTreatmentCode"].ToString().Length > 0) claimRequest.treatment[i].alternatetreatment = Functions.NotDBNullString(claimTreatmentRow["AlternateTreatmentCode"]);

                    // Special treatment for tooth and position [#43796]
                    claimRequest.treatment[i].tooth = claimTreatmentRow["Tooth"] != DBNull.Value ? Functions.NotDBNullString(claimTreatmentRow["Tooth"]) : "NA";
                    // Position is sent as "NA" when it is null or empty. Tooth, set on the line
                    // above, becomes "NA" only when it is null.
                    claimRequest.treatment[i].position = (claimTreatmentRow["Position"] != DBNull.Value && claimTreatmentRow["Position"].ToString().Length > 0) ? Functions.NotDBNullString(claimTreatmentRow["Position"]) : "NA";

					// The pre-assessment request uses the planned date, and a null value makes the
					// cast throw.
					claimRequest.treatment[i].date = (DateTime)claimTreatmentRow["PlannedTreatmentDate"];
					// Prices are rounded to whole units with the default banker's rounding, so
					// 12.5 becomes "12" and 13.5 becomes "14".
					claimRequest.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(claimTreatmentRow["Price"])).ToString();
				}

				// The pre-assessment call is synchronous; its result is checked below for null or
				// an error response.
				responseType = tandenService.FKTVPreAssessmentClaim(claimRequest);
				// A null or error response is stored in opusEx rather than thrown, so it is raised
				// after this block without being wrapped again.
				if (responseType == null) opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
				else if (responseType.GetType() == typeof(ErrorResponseType)) opusEx = this.GetOpusException((ErrorResponseType)responseType, true);
			}
			catch (Exception e)
			{
				OpusException opusException = null;
				// Exceptions are mapped by exact type. WebException and SoapException get wrapped,
				// with the SOAP detail text as the message. An OpusException passes through
				// unchanged, and anything else becomes a ServerGeneral OpusException.
				if (e.GetType() == typeof(WebException)) opusException = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)e);
				else if (e.GetType() == typeof(SoapException))
				{
					var sEx = (SoapException)e;
					opusException = new OpusException(sEx.Detail.InnerText, OpusExceptionType.ServerGeneral, sEx);
				}
				else if (e.GetType() == typeof(OpusException)) opusException = (OpusException)e;
				else opusException = new OpusException(e.Message, OpusExceptionType.ServerGeneral, e);

				throw opusException;
			}

			// Web service errors stop the method here, before any database write.
			if (opusEx != null) throw opusEx;

			// deserialize message and update database
			try
			{
				// Only a receipt leads to a save. Any other non-error response falls through to
				// Guid.Empty, and nothing is saved.
				if (responseType.GetType() == typeof(ReceiptType))
				{
                    SqlTransaction trans = null;
                    SqlConnection sqlConn = null;
                    try
                    {
					    // ok response (receipt)
					    DataRow seClaimMessageSentRow = ds.Tables["SeClaimMessage"].Rows[0];
					    // Stores the identifier that was actually sent and the RequestID used, and
					    // stamps the submission time.
					    seClaimMessageSentRow["PatientID"] = claimRequest.Item;
					    seClaimMessageSentRow["RequestID"] = claimRequest.requestid;
					    seClaimMessageSentRow["Submitted"] = true;
					    seClaimMessageSentRow["SubmittedDate"] = DateTime.Now;
                        // The pre-assessment status becomes Sent only after FK returns a receipt.
                        seClaimMessageSentRow["PreAssessmentClaimStatus"] = (int)PreAssessmentClaimStatusType.Sent;

                        sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                        sqlConn.Open();
                        trans = sqlConn.BeginTransaction();
                        // ds is replaced by the saved DataSet, which the caller receives through
                        // ref.
                        this.UpdateSeClaimMessageTable(ref sqlConn, ref trans, ref ds);
                        trans.Commit();
                        return new Guid(claimRequest.requestid);

                    }
                    catch (Exception e)
                    {
                        // Rollback just in case something weird would happend
                        if (trans != null) trans.Rollback();
                        throw e;
                    }
                    finally
                    {
                        if (sqlConn != null) sqlConn.Close();
                    }
				}

                // Reached only for a response that is neither an error nor a receipt.
                return Guid.Empty;

            }
			catch (Exception e)
			{
				// Exceptions from the save block are rethrown as they are; the inner block has
				// already rolled back.
				throw e;
			}
		}

		/// <summary>
		/// Sends the claim at currentRow, with only the treatment rows related to it through
		/// SeClaimMessageTreatments. It returns ds after the save. When the checks below stop
		/// early, ds comes back unchanged.
		/// </summary>
		public DataSet SubmitAndSaveClaimRequest(string strUserSSN, int businessID, string organizationNo, int currentRow, DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			OpusException opusEx = null;
			ResponseType responseType = null;
			SqlTransaction trans = null;
			SqlConnection sqlConn = null;

			// When VerifyData returns false for these arguments, ds is returned untouched and
			// nothing is sent.
			if (!this.VerifyData(organizationNo, strUserSSN, "33399699", "191212121212")) return ds;

			try
			{
				// Check datasets participating
				if (ds.Tables["SEClaimMessage"].Rows.Count < 1 || ds.Tables["SEClaimMessageTreatments"].Rows.Count < 1) return ds;

				// Check if TVR journal still attached. This should be taken into account when correcting TVR.
				DataSet dsTemp = this.CheckTVRRecord(Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[currentRow]["SEClaimMessageID"]));
				// Fewer than two Journal rows throws an OpusException. The catch below passes it
				// through unchanged because its type is exactly OpusException.
				if (dsTemp.Tables["Journal"].Rows.Count < 2) throw new OpusException("TVR borttagen från patientens journal eller FK journal", OpusExceptionType.Tanden, new Exception());

				// webservice claimrequestobject
				var AtbUsageObj = new SubmitClaimRequestTypeAtbusage();
				var requestObj = new SubmitClaimRequestType();
				var idChoice = ItemChoiceType1.socialsecuritynumber;

                var tandenService = new TandenService(UrlEndpoint);
                // The certificate is loaded before the request is built, so certificate errors
                // reach the caller as OpusException.
                tandenService.ClientCertificates.Add(this.GetTandenCertificate(businessID));

				// get one row (claim and treatment items)
				DataRow claimRow = null;
				DataRow claimTreatmentRow = null;
				string patienID = "";

				claimRow = ds.Tables["SEClaimMessage"].Rows[currentRow];
				patienID = this.GetPatientIdentity((int)claimRow["PatientActor_ID"], ref idChoice, country, displayedPersonalNo, euCertificate, passportNo);

				// if requestID already exists
				if (claimRow["RequestID"] != System.DBNull.Value) requestObj.requestid = claimRow["RequestID"].ToString();
				else
				{
					requestObj.requestid = Guid.NewGuid().ToString();
					// A missing RequestID is created and written back to the row, as in the
					// pre-assessment request.
					claimRow["RequestID"] = new Guid(requestObj.requestid);
				}

				// if it has a claimID, include it in the request
				if (claimRow["ClaimID"] != System.DBNull.Value) requestObj.claimid = claimRow["ClaimID"].ToString();

				// Unlike the pre-assessment request, the ClaimID is sent whenever it is not
				// DBNull, including 0.
				requestObj.productname = _productname;
				requestObj.versionnumber = _productVersion;
				requestObj.organizationnumber = organizationNo.Replace("-", "");
				requestObj.organizationnumber = requestObj.organizationnumber.Replace(" ", "");
				requestObj.clinicid = Functions.NotDBNullInt(claimRow["ClinicID"]).ToString();
				requestObj.vendorname = _vendorname;
				requestObj.userid = strUserSSN.Replace("-", "");
				requestObj.dentistid = Functions.NotDBNullString(claimRow["ProviderSocialInsuranceNo"]).Replace("-", "");
				// The high-cost reset flag reads as false when the column is DBNull.
				requestObj.highcostreset = Functions.NotDBNullBool(claimRow["HighCostResetFlag"]);
				requestObj.shsinvokedinterface = RequestTypeShsinvokedinterface.SubmitClaim;
				requestObj.ItemElementName = idChoice;
				requestObj.Item = patienID;
				requestObj.shsinvokedinterfaceSpecified = true;

                // Any row in Business makes the send fail before the web service is called. The
                // message says the clinic ID is registered on more than one company.
                DataSet checkUniqueBusinessClinicID = CheckUniqueBusinessClinicID(requestObj.clinicid, businessID);
                if (checkUniqueBusinessClinicID.Tables["Business"].Rows.Count > 0)
                {
                    throw new OpusException("Angivet klinikID (" + requestObj.clinicid + ") finns registrerat på fler än ett företag i databasen.\nKontakta support för att få hjälp!");
                }

                // The ATB usage block is attached only for a positive usage count; null count
                // columns are left unset.
                if (Functions.NotDBNullInt(claimRow["ATBUsageCount"]) > 0)
				{
					if (claimRow["ATBUsageCount"] != System.DBNull.Value) AtbUsageObj.atbusagecount = claimRow["ATBUsageCount"].ToString();
					if (claimRow["TeethCount"] != System.DBNull.Value) AtbUsageObj.teethcount = claimRow["TeethCount"].ToString();
					if (claimRow["UntreatedTeethCount"] != System.DBNull.Value) AtbUsageObj.untreatedteethcount = claimRow["UntreatedTeethCount"].ToString();
					requestObj.atbusage = AtbUsageObj;
				}

				// get this claims treatments
				DataRow[] childrows = claimRow.GetChildRows("SeClaimMessageTreatments");

				// add all treatment items to the treatment object
				requestObj.treatment = new ClaimTypeTreatment[childrows.Length];
				// The treatment array is sized to the child rows, so a claim with no related
				// treatments sends an empty list.
				for (var i = 0; i < childrows.Length; i++)
				{
					// get one row
					claimTreatmentRow = childrows[i];

					// copy data to treatment object
					requestObj.treatment[i] = new ClaimTypeTreatment();
					requestObj.treatment[i].itemid = Functions.NotDBNullInt(claimTreatmentRow["ItemID"]).ToString();
					requestObj.treatment[i].diagnosis = Functions.NotDBNullString(claimTreatmentRow["DiagnosisCode"]).PadLeft(4, '0');
					requestObj.treatment[i].treatment = Functions.NotDBNullString(claimTreatmentRow["TreatmentCode"]);

					if (Functions.NotDBNullString(claimTreatmentRow["AlternateTreatmentCode"]) != "") requestObj.treatment[i].alternatetreatment = claimTreatmentRow["AlternateTreatmentCode"].ToString();

					// Tooth and position are sent as stored, and DBNull becomes an empty string,
					// not the "NA" used for pre-assessment.
					requestObj.treatment[i].tooth = Functions.NotDBNullString(claimTreatmentRow["Tooth"]);
					requestObj.treatment[i].position = Functions.NotDBNullString(claimTreatmentRow["Position"]);
					// The submit request uses the actual treatment date, not the planned one.
					requestObj.treatment[i].date = (DateTime)claimTreatmentRow["TreatmentDate"];
					// Prices are rounded the same way as in the pre-assessment request.
					requestObj.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(claimTreatmentRow["Price"])).ToString();
				}

				// call the webservice to send the claimrequest
				responseType = tandenService.FKTVSubmitClaim(requestObj);
				// A null or error response is raised after the catch, exactly as in
				// TandenPreAssessmentClaimRequest.
				if (responseType == null) opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
				else if (responseType.GetType() == typeof(ErrorResponseType)) opusEx = this.GetOpusException((ErrorResponseType)responseType, true);
			}
			catch (Exception e)
			{
				OpusException opusException = null;
				if (e.GetType() == typeof(WebException)) opusException = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)e);
				else if (e.GetType() == typeof(SoapException))
				{
					var sEx = (SoapException)e;
					opusException = new OpusException(sEx.Detail.InnerText, OpusExceptionType.ServerGeneral, sEx);
				}
				else if (e.GetType() == typeof(OpusException)) opusException = (OpusException)e;
				else opusException = new OpusException(e.Message, OpusExceptionType.ServerGeneral, e);

				throw opusException;
			}

			if (opusEx != null) throw opusEx;

			// deserialize message and update database
			try
			{
				// get responsobject and update SEClaimMessage
				var receiptResult = (ReceiptType)responseType;
				// responseType is treated as a receipt here, and any other response type makes the
				// cast throw InvalidCastException. That exception is rethrown by the catch below,
				// with no transaction to roll back yet.
				DataRow seClaimMessageSentRow = ds.Tables["SeClaimMessage"].Rows[currentRow];
				// The RequestID stored is the one FK returns in the receipt.
				seClaimMessageSentRow["RequestID"] = new Guid(receiptResult.requestid);
				seClaimMessageSentRow["Submitted"] = true;
				seClaimMessageSentRow["SubmittedDate"] = DateTime.Now;
                // A non-zero pre-assessment status is replaced by Saved, while 0 is left as it is.
                if (Functions.NotDBNullInt(seClaimMessageSentRow["PreAssessmentClaimStatus"]) != 0)
				{
					// (granskaravgifter - remissvar 2008-07-21)....om vårdkoll så skall message sparas som fullständig och ej ofullständig
                    seClaimMessageSentRow["PreAssessmentClaimStatus"] = PreAssessmentClaimStatusType.Saved;
				}

                sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                sqlConn.Open();
                trans = sqlConn.BeginTransaction();
                // The row changes and the save share one transaction, and the DataSet the modifier
                // returns replaces ds.
                this.UpdateSeClaimMessageTable(ref sqlConn, ref trans, ref ds);
                trans.Commit();
                return ds;

            }
			catch (Exception e)
			{
				// Rollback just in case something weird would happend
				if (trans != null) trans.Rollback();
				// The transaction is rolled back when one was started, the exception is rethrown,
				// and the finally block closes the connection.
				throw e;
			}
			finally
			{
				if (sqlConn != null) sqlConn.Close();
			}
		}
	}
}
