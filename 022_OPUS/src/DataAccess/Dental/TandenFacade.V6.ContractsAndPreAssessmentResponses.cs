/*
 * Sends dental care contract submissions, contract modifications and subscription updates to the
 * TandenV6 web service, maps claim message replies to result codes, and keeps the local contract
 * tables in step with the service. Each of the three service methods builds a
 * SubscriptionDentalCareNotificationRequest4Type from a contract row and calls
 * FKTVSubscriptionDentalCarev4 with a client certificate. A null or error reply becomes an
 * OpusException, and only a successful reply leads to
 * TandenModifier.SaveSubmittedDentalCareContract_V3. UpdateDentalCareContractInfo_V6 merges a
 * contract reported by the service into the patient's FK contract rows. It saves them through
 * SaveDentalCareContract_V6, which writes deletions, the contract table, then additions inside one
 * transaction. The remaining methods forward to TandenFetcher or TandenModifier, or send a file
 * attachment over MTOM.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.ServiceModel;
using System.Web;
using System.Collections.Concurrent;
using System.Web.Services.Protocols;
using OPUS.General;
using OPUS.Main;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden;
using ClaimStatusType = OPUS.DataAccess.Dental.TandenV6.ClaimStatusType;

namespace OPUS.DataAccess.Dental
{
    using Main = OPUS.Main;
	/// <summary>
	/// Handles dentalcare in TandenFacade.
	/// </summary>
	public partial class TandenFacade : Base
	{
		/// <summary>
		/// Returns an enum performing a translation for the message content returned from FK from submitclaim. 
		/// </summary>
		private OPUS.Main.FKResponseResultType GetSubmitClaimResponseType(OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType response)
		{
			// Starts as OK and changes only for the four item types tested below, so an item of
			// any other type maps to OK. Each test compares exact runtime types with ==, so a
			// subclass of a listed type does not match its branch.
			FKResponseResultType responseResultType = FKResponseResultType.OK;
			// For an error item, only the first entry of the error array is read: error code "002"
			// gives TechnicalError and any other code gives NotOk.
			if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorMessageType))
			{
				if (((OPUS.DataAccess.Dental.TandenV6.ErrorMessageType)response.Item).error[0].errorcode == "002")
					responseResultType = FKResponseResultType.TechnicalError;
				else
					responseResultType = FKResponseResultType.NotOk;
			}
			else if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ClaimResponseType))
			{
				// A claim response counts as NotOk as soon as it holds one or more failed
				// reimbursements; with none it stays OK.
				if (((OPUS.DataAccess.Dental.TandenV6.ClaimResponseType)response.Item).failedreimbursement.Length > 0)
					responseResultType = FKResponseResultType.NotOk;
			}
			else if (response.Item.GetType() == typeof (OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type))
			{
				// Claim status D maps to NotOk and M to ManualHandling; any other status leaves
				// the result at OK.
				var res = (OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type)response.Item;
				if (res.claimstatus == ClaimStatusType.D)
					responseResultType = FKResponseResultType.NotOk;
				else if (res.claimstatus == ClaimStatusType.M)
					responseResultType = FKResponseResultType.ManualHandling;
			}
			else if (response.Item.GetType() == typeof (OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type))
			{
				// Same status mapping as the previous branch, applied to the version 4 response
				// type.
				var res = (OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type)response.Item;
				if (res.claimstatus == ClaimStatusType.D)
					responseResultType = FKResponseResultType.NotOk;
				else if (res.claimstatus == ClaimStatusType.M)
					responseResultType = FKResponseResultType.ManualHandling;
			}
			return responseResultType;
		}
    


		#region CONTRACT TIMECHANGE
		/// <summary>
		/// Submits a dental care contract, sending both the start date and the end date of the contract.
		/// </summary>
		/// <returns>The request id returned by the service.</returns>
		public Guid TandenSubmitDentalcareContract_V6(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID
			, string country, string displayedPersonalNo, string euCertificate, string passportNo )
		{
			// A service failure is held here and thrown after the try block, so GetOpusException
			// does not wrap it a second time.
			OpusException fkException = null;
			OPUS.DataAccess.Dental.TandenV6.ResponseType response = null;
			// The modifier shares this facade's login info; it is used only after the service call
			// succeeds, to record the submission locally.
			TandenModifier tanden = new TandenModifier();
			tanden.LoginInfo = this.LoginInfo;
			
			try
			{
				string strOrgNumber = OPUS.General.Functions.NotDBNullString(contractRow["OrganizationNumber"]);
				string strPatient = strUserSSN;
				// If verification fails, the method returns Guid.Empty at once, and neither a
				// request nor a local save happens.
				if (!VerifyData_V6(strOrgNumber, strPatient, Functions.NotDBNullInt(contractRow["ClinicID"]).ToString(), "193801033907"))
					return Guid.Empty;

				OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationRequest4Type submitDentalContract = new OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationRequest4Type();
				OPUS.DataAccess.Dental.TandenV6.SubscriptionDefinition2Type subscription = new OPUS.DataAccess.Dental.TandenV6.SubscriptionDefinition2Type();
				OPUS.DataAccess.Dental.TandenV6.ATBUsageType2 atbUsage = new OPUS.DataAccess.Dental.TandenV6.ATBUsageType2();
				// The service client uses the critical timeout and carries the business's
				// certificate, which is added before any call is made.
				OPUS.DataAccess.Dental.TandenV6.TandenService tService = new OPUS.DataAccess.Dental.TandenV6.TandenService(UrlEndpoint, WSCriticalTimeout);
				tService.ClientCertificates.Add(GetTandenCertificate_V6(businessID));
				// Social security number is only the default identity kind. GetPatientIdentity_V6
				// may replace it through the ref argument, and the value it returns must be sent
				// together with that kind.
				OPUS.DataAccess.Dental.TandenV6.ItemChoiceType5 itemChoiceType = OPUS.DataAccess.Dental.TandenV6.ItemChoiceType5.socialsecuritynumber;

				// PatientActor_ID is unboxed straight to int, so a DBNull or non-int value throws
				// and is rethrown through GetOpusException.
				string sItemValue = GetPatientIdentity_V6((int)contractRow["PatientActor_ID"], ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);

				// Without a stored RequestID the method returns Guid.Empty, and no request is
				// sent.
				if (contractRow["RequestID"] == DBNull.Value) return Guid.Empty;
				submitDentalContract.requestid = contractRow["RequestID"].ToString();


				submitDentalContract.productname = _productname;
				submitDentalContract.versionnumber = _productVersion;

				// The organisation number is sent with hyphens and spaces stripped, e.g. "12-34
				// 56" becomes "123456"; the user id below has only its hyphens removed.
				submitDentalContract.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
				submitDentalContract.organizationnumber = submitDentalContract.organizationnumber.Replace(" ", "");


				submitDentalContract.clinicid = contractRow["ClinicID"].ToString();
				submitDentalContract.vendorname = _vendorname;
				submitDentalContract.userid = strUserSSN.Replace("-", "");
				submitDentalContract.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV6.RequestTypeShsinvokedinterface.SubscriptionDentalCarev4.ToString();
				// Item holds the identity value and ItemElementName tells the service which kind
				// it is; these two must stay paired.
				submitDentalContract.Item = sItemValue;
				submitDentalContract.ItemElementName = itemChoiceType;
				// The external id is the local message id, the same value later passed to
				// SaveSubmittedDentalCareContract_V3.
				submitDentalContract.externalid = contractRow["SeDentalCareContractMessageID"].ToString();

				//Check if stb-cause has a value
				if (Functions.NotDBNullInt(contractRow["STBCause"]) > 0)
					submitDentalContract.stbcause = contractRow["STBCause"].ToString();

				// These are direct casts, so a DBNull StartDate or EndDate throws
				// InvalidCastException. It is then rethrown through GetOpusException.
				subscription.startdate = (DateTime)contractRow["StartDate"];
				// Both dates are sent, so the service receives the full contract period.
				subscription.enddate = (DateTime)contractRow["EndDate"];


				//Check if ATB-demand is greater than 0
				if (Functions.NotDBNullDecimal(contractRow["ATBDemand"]) > 0)
				{
					// Decimal.ToInt32 truncates toward zero, so an ATB demand of 2.7 is sent as
					// "2". A demand of 0 or less leaves atbusage unset.
					int nAtbUsed = Decimal.ToInt32(Functions.NotDBNullDecimal(contractRow["ATBDemand"]));
					atbUsage.atbnumber = nAtbUsed.ToString();
					atbUsage.teethcount = contractRow["TeethCount"].ToString();
					atbUsage.untreatedteethcount = contractRow["UntreatedTeethCount"].ToString();
					submitDentalContract.atbusage = atbUsage;
				}



				// Convert.ToInt32 on a decimal rounds to the nearest integer, ties to even: 1250.5
				// becomes 1250 and 1251.5 becomes 1252. A DBNull price fails the cast and throws.
				subscription.price = Convert.ToInt32((decimal)contractRow["ContractPrice"]).ToString();
				// Diagnoses keep the order of the list; an empty list yields a zero-length array.
				subscription.diagnosis = new string[diagnosisList.Count];
				for (int diag = 0; diag < diagnosisList.Count; diag++)
				{
					subscription.diagnosis[diag] = diagnosisList[diag].ToString();
				}

				submitDentalContract.Item1 = subscription;

				// The one network call of this method; the service replies with either a normal
				// response or an ErrorResponseType.
				response = tService.FKTVSubscriptionDentalCarev4(submitDentalContract);

				// Service-level failures are only recorded here and thrown after the catch block.
				// This keeps them from being rewrapped by GetOpusException.
				if (response == null)
				{
					// A null reply is reported as a web service error rather than left to fail on
					// response.requestid below.
					fkException = new OpusException("The webservice returned null-value!",
						OpusExceptionType.WebService);
				}
				else if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType))
				{
					OPUS.DataAccess.Dental.TandenV6.ErrorResponseType oError = (OPUS.DataAccess.Dental.TandenV6.ErrorResponseType)response;
					// GetOpusException_V6 turns the service's error details into an OpusException,
					// which is thrown after the catch block.
					fkException = GetOpusException_V6(oError, true);
				}
			}
			catch (Exception exc)
			{
				// Any exception raised while building or sending the request is converted by
				// GetOpusException before it leaves the method.
				throw GetOpusException(exc);
			}

			// Throwing here, outside the try block, stops the local save below from running when
			// the service rejected the request.
			if (fkException != null) throw fkException;


			/** 
				* ++++++++++++++++++++++++++++++++++++++++++
				* Save DentalCareContract on the system ....
				* ++++++++++++++++++++++++++++++++++++++++++
				* */
			SqlConnection sqlConn = null;
			try
			{
				// The local record is written only after the service accepted the request, on a
				// connection of its own that the finally block closes.
				sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
				sqlConn.Open();

				tanden.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(),
					contractRow["SeDentalCareContractMessageID"].ToString(),
					ref sqlConn);

				// The returned Guid comes from the reply's requestid; a value that is not in Guid
				// format makes the Guid constructor throw FormatException.
				return new Guid(response.requestid);
			}
			catch (Exception ex)
			{
				throw ex;
			}
			finally
			{
				if (sqlConn != null)
					sqlConn.Close();
			}
		}
		#endregion CONTRACT TIMECHANGE


		#region DENTALCARECONTRACT

		/// <summary>
		/// Modifies a dental care contract, either cancelling it or changing its end date.
		/// </summary>
		/// <returns>The request id returned by the service.</returns>
		public Guid TandenModifyDentalCareContract_V6(DataRow contractRow, string strUserSSN, int businessID,
		string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			// Same failure handling as the submit method: a service failure is held and thrown
			// after the catch block, so it is not rewrapped.
			OpusException fkException = null;
			OPUS.DataAccess.Dental.TandenV6.ResponseType response = null;
			TandenModifier tanden = new TandenModifier();
			tanden.LoginInfo = this.LoginInfo;


			try
			{
				string strOrgNumber = OPUS.General.Functions.NotDBNullString(contractRow["OrganizationNumber"]);
				string strPatient = strUserSSN;
				// A failed verification returns Guid.Empty before anything is read from the row or
				// sent.
				if (!VerifyData_V6(strOrgNumber, strPatient, Functions.NotDBNullInt(contractRow["ClinicID"]).ToString(), "193801033907"))
					return Guid.Empty;

				// CancelContract wins over ChangedEndDate: the end date is read only when
				// CancelContract is DBNull. A stored false still counts as a cancel value and is
				// sent as false.
				bool? cancelContract = null;
				DateTime? changedEndDate = null;
				if (contractRow["CancelContract"] != DBNull.Value)
					cancelContract = (bool)contractRow["CancelContract"];
				else if (contractRow["ChangedEndDate"] != DBNull.Value)
					changedEndDate = (DateTime)contractRow["ChangedEndDate"];

				// When the row carries neither a cancel flag nor a new end date, there is nothing
				// to send and Guid.Empty is returned.
				if (cancelContract == null && changedEndDate == null)
					return Guid.Empty;

				OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationRequest4Type modifyDentalContract = new
				OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationRequest4Type();
				// Unlike the submit method, this request carries only the contract id plus either
				// the cancel flag or the new end date, not dates, price or diagnoses.
				OPUS.DataAccess.Dental.TandenV6.SubscriptionDefinition4Type subscription = new OPUS.DataAccess.Dental.TandenV6.SubscriptionDefinition4Type();
				OPUS.DataAccess.Dental.TandenV6.TandenService tService = new OPUS.DataAccess.Dental.TandenV6.TandenService(UrlEndpoint, WSCriticalTimeout);
				tService.ClientCertificates.Add(GetTandenCertificate_V6(businessID));
				OPUS.DataAccess.Dental.TandenV6.ItemChoiceType5 itemChoiceType = OPUS.DataAccess.Dental.TandenV6.ItemChoiceType5.socialsecuritynumber;

				// The identity kind may be changed through ref, exactly as in the submit method,
				// and is sent with the value at ItemElementName.
				string sItemValue = GetPatientIdentity_V6((int)contractRow["PatientActor_ID"], ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);

				// A row without a RequestID returns Guid.Empty, and no service call is made.
				if (contractRow["RequestID"] == DBNull.Value) return Guid.Empty;
				modifyDentalContract.requestid = contractRow["RequestID"].ToString();


				modifyDentalContract.productname = _productname;
				modifyDentalContract.versionnumber = _productVersion;
				modifyDentalContract.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
				modifyDentalContract.organizationnumber = modifyDentalContract.organizationnumber.Replace(" ", "");
				modifyDentalContract.clinicid = contractRow["ClinicID"].ToString();
				modifyDentalContract.vendorname = _vendorname;
				modifyDentalContract.userid = strUserSSN.Replace("-", "");
				modifyDentalContract.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV6.RequestTypeShsinvokedinterface.SubscriptionDentalCarev4.ToString();
				modifyDentalContract.Item = sItemValue;
				modifyDentalContract.ItemElementName = itemChoiceType;
				modifyDentalContract.externalid = contractRow["SeDentalCareContractMessageID"].ToString();
				// Identifies the contract to change by the id the service assigned, not the local
				// row id.
				subscription.contractid = contractRow["DentalCareContractID"].ToString();
				// Item takes either a bool or a DateTime depending on which change was found
				// above.
				if (cancelContract != null)
					subscription.Item = cancelContract;
				else
					subscription.Item = changedEndDate;
				modifyDentalContract.Item1 = subscription;

				// A success reply leads on to the local save below; a null or error reply is held
				// in fkException.
				response = tService.FKTVSubscriptionDentalCarev4(modifyDentalContract);

				if (response == null)
				{
					fkException = new OpusException("The webservice returned null-value!",
						OpusExceptionType.WebService);
				}
				else if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType))
				{
					OPUS.DataAccess.Dental.TandenV6.ErrorResponseType oError = (OPUS.DataAccess.Dental.TandenV6.ErrorResponseType)response;
					fkException = GetOpusException_V6(oError, true);
				}
			}
			catch (Exception exc)
			{
				throw GetOpusException(exc);
			}

			// Thrown outside the try block so that a rejected modification never reaches the local
			// save.
			if (fkException != null) throw fkException;



			/* Save DentalCareContract on the system */
			SqlConnection sqlConn = null;
			try
			{
				// Local save on a separate connection, closed in finally whether or not
				// SaveSubmittedDentalCareContract_V3 succeeds.
				sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
				sqlConn.Open();

				
				tanden.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(),
					contractRow["SeDentalCareContractMessageID"].ToString(),
					ref sqlConn);

				// The request id from the service reply becomes the method's result.
				return new Guid(response.requestid);
			}
			catch (Exception ex)
			{
				throw ex;
			}
			finally
			{
				if (sqlConn != null)
					sqlConn.Close();
			}
		}

		/// <summary>
		/// Updates the subscription of the first dental care contract in the dataset.
		/// </summary>
		/// <returns>The request id returned by the service.</returns>
		public Guid TandenUpdateSubscription_V6(string strUserSSN, int businessID, string organizationNo, ref DataSet ds
		, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{

			// Same pattern as the methods above: a service failure is held and thrown after the
			// catch block.
			OpusException fkException = null;
			OPUS.DataAccess.Dental.TandenV6.ResponseType response = null;
			TandenModifier tanden = new TandenModifier();
			tanden.LoginInfo = this.LoginInfo;

			try
			{
				// An empty contract table returns Guid.Empty. A missing table makes the Rows
				// access throw, and that error is wrapped by GetOpusException.
				if (ds.Tables["SEDentalCareContract"].Rows.Count < 1) return Guid.Empty;

				OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationRequest4Type updateSubscription = new OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationRequest4Type();
				OPUS.DataAccess.Dental.TandenV6.SubscriptionPayment4Type subscription = new OPUS.DataAccess.Dental.TandenV6.SubscriptionPayment4Type();
				OPUS.DataAccess.Dental.TandenV6.ATBUsageType2 atbUsage = new OPUS.DataAccess.Dental.TandenV6.ATBUsageType2();
				OPUS.DataAccess.Dental.TandenV6.TandenService tService = new OPUS.DataAccess.Dental.TandenV6.TandenService(UrlEndpoint, WSCriticalTimeout);
				tService.ClientCertificates.Add(GetTandenCertificate_V6(businessID));

				OPUS.DataAccess.Dental.TandenV6.ItemChoiceType5 itemChoiceType = OPUS.DataAccess.Dental.TandenV6.ItemChoiceType5.socialsecuritynumber;
				// Replaced below by the identity value for the first contract row's patient.
				string sItemValue = "";

				/* Only update with changes in first SeDentalCareContract-row */
				DataRow drContractRow = null;
				// Only the first contract row is used; any further rows in the table are neither
				// sent nor saved.
				drContractRow = ds.Tables["SEDentalCareContract"].Rows[0];
				sItemValue = GetPatientIdentity_V6((int)drContractRow["PatientActor_ID"], ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);

				// The organisation number comes from the organizationNo argument, not from the
				// row; only the request and clinic ids come from the row.
				updateSubscription.requestid = drContractRow["RequestID"].ToString();
				updateSubscription.productname = _productname;
				updateSubscription.versionnumber = _productVersion;
				updateSubscription.organizationnumber = organizationNo.Replace("-", "");
				updateSubscription.organizationnumber = updateSubscription.organizationnumber.Replace(" ", "");
				updateSubscription.clinicid = drContractRow["CliniCID"].ToString();
				updateSubscription.vendorname = _vendorname;
				updateSubscription.userid = strUserSSN.Replace("-", "");
				updateSubscription.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV6.RequestTypeShsinvokedinterface.SubscriptionDentalCarev3.ToString();
				updateSubscription.Item = sItemValue;
				updateSubscription.ItemElementName = itemChoiceType;
				updateSubscription.externalid = drContractRow["SeDentalCareContractMessageID"].ToString();
				
				// SubscriptionPayment4Type carries only the contract id here; the payment-related
				// details travel as atbusage and stbcause on the request.
				subscription.contractid = drContractRow["DentalcareContractID"].ToString();
				updateSubscription.Item1 = subscription;

				/* Check whether ATB-demand is greater than 0 */
				int nAtbDemand = Decimal.ToInt32(Functions.NotDBNullDecimal(drContractRow["ATBDemand"]));
				if (nAtbDemand > 0)
				{
					atbUsage.atbnumber = nAtbDemand.ToString();
					atbUsage.teethcount = drContractRow["TeethCount"].ToString();
					atbUsage.untreatedteethcount = drContractRow["UntreatedTeethCount"].ToString();
					updateSubscription.atbusage = atbUsage;
				}

				/* Set STB-cause */
				if (drContractRow["STBAmount"] != DBNull.Value && drContractRow["STBCause"] != DBNull.Value)
				{
					updateSubscription.stbcause = drContractRow["STBCause"].ToString();
				}


				// The one service call; its reply is checked just below for null or an error type.
				response = tService.FKTVSubscriptionDentalCarev4(updateSubscription);

				if (response == null)
				{
					fkException = new OpusException("The webservice returned null-value!",
						OpusExceptionType.WebService);
				}
				else if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType))
				{
					OPUS.DataAccess.Dental.TandenV6.ErrorResponseType oError = (OPUS.DataAccess.Dental.TandenV6.ErrorResponseType)response;
					fkException = GetOpusException_V6(oError, true);
				}
			}
			catch (Exception exc)
			{
				throw GetOpusException(exc);
			}

			// Rejected updates are thrown here, before the local save is attempted.
			if (fkException != null) throw fkException;

			/* Save DentalCareContract on the system */
			try
			{
				// The same first row that was sent is the one recorded locally.
				DataRow row = ds.Tables["SEDentalCareContract"].Rows[0];

				SqlConnection sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
				sqlConn.Open();

				tanden.SaveSubmittedDentalCareContract_V3(row["SeDentalCareContractID"].ToString(),
					row["SeDentalCareContractMessageID"].ToString(),
					ref sqlConn);

				// The connection is closed only on this success path.
				sqlConn.Close();


				// The request id from the service reply is returned after the local record is
				// saved.
				return new Guid(response.requestid);
			}
			catch (Exception ex)
			{

				throw ex;
			}

		}
		#endregion DENTALCARECONTRACT


		


		#region LOCAL METHODS

		/// <summary>
		/// Save changes to dental care contract
		/// </summary>
		/// <param name="dsToSave">The dataset holding the changes.</param>
		/// <returns>The saved dataset. A failed save throws.</returns>
		public DataSet SaveDentalCareContract_V6(DataSet dsToSave)
		{
			// Both variables start as null so that the catch and finally blocks can tell how far
			// setup got before a failure.
			SqlTransaction sqlTransaction = null;
			SqlConnection sqlConn = null;

			try
			{
				sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
				sqlConn.Open();
				sqlTransaction = sqlConn.BeginTransaction();

				// All writes go through the overload below inside this single transaction, so they
				// are committed or rolled back together.
				var retValue = this.SaveDentalCareContract_V6(dsToSave, ref sqlTransaction, ref sqlConn);
				

				// Commit happens only after every table has been written without an exception.
				sqlTransaction.Commit();

				return retValue;
			}
			catch (Exception exp)
			{
				// On any failure the transaction is rolled back and the error is rethrown.
				if (sqlTransaction != null)
					sqlTransaction.Rollback();
				// A bare throw keeps the original exception and its stack trace after the
				// rollback.
				throw;
			}
			finally
			{
				// Closed in every case; a connection that failed to open is still non-null here.
				if (sqlConn != null)
					sqlConn.Close();
			}
		}

		/// <summary>
		/// Saves the dental care contract, its diagnoses and messages within the given transaction.
		/// </summary>
		/// <param name="dsToSave">The dataset holding the changes.</param>
		public DataSet SaveDentalCareContract_V6(DataSet dsToSave, 
			ref SqlTransaction sqlTransaction, ref SqlConnection sqlConn)
		{

			try
			{
				// Each write below is made on the caller's connection and transaction.
				TandenModifier tanden = new TandenModifier();
				tanden.LoginInfo = this.LoginInfo;

				DataSet dsAdded = null;

				// Deleted rows are collected first and written before the contract table, so a
				// contract deleted in the same save is removed only after its diagnosis and
				// message rows.
				DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

				/* Save deleted information */
				if (dsDeleted != null && dsDeleted.Tables.Contains("SeDentalCareContractDiagnosis"))
				{
					if (dsDeleted.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
					{
						// The dataset returned by the modifier replaces dsDeleted, and the message
						// check below reads that returned dataset.
						dsDeleted = tanden.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, dsDeleted);
					}
				}


				if (dsDeleted != null && dsDeleted.Tables.Contains("SeDentalCareContractMessage"))
				{
					if (dsDeleted.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
					{
						dsDeleted = tanden.UpdateSeDentalCareContractMessage_V3(sqlConn, sqlTransaction, dsDeleted);
					}
				}

				// The contract table is written with all its row states in one call, between the
				// child deletions and the child additions.
				if (dsToSave != null)
				{
					if (dsToSave.Tables.Contains("SeDentalCareContract"))
					{
						if (dsToSave.Tables["SeDentalCareContract"].Rows.Count > 0)
						{
							dsToSave = tanden.UpdateSeDentalCareContract_V3(sqlConn, sqlTransaction, dsToSave);
						}
					}
				}

				// Added and modified rows are taken after the contract update, from the dataset
				// that UpdateSeDentalCareContract_V3 returned.
				dsAdded = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);

				/* Save added and modified information */
				if (dsAdded != null && dsAdded.Tables.Contains("SeDentalCareContractDiagnosis"))
				{
					if (dsAdded.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
					{
						// Diagnosis rows are written, then merged back into dsToSave so it holds
						// the rows as the modifier returned them.
						dsAdded = tanden.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, dsAdded);
						dsToSave.Merge(dsAdded.Tables["SeDentalCareContractDiagnosis"]);
					}
				}

				if (dsAdded != null && dsAdded.Tables.Contains("SeDentalCareContractMessage"))
				{
					if (dsAdded.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
					{
						// Messages are written with the V4 modifier method while diagnoses use V3,
						// and the result is merged back in the same way.
						dsAdded = tanden.UpdateSeDentalCareContractMessage_V4(sqlConn, sqlTransaction, dsAdded);
						dsToSave.Merge(dsAdded.Tables["SeDentalCareContractMessage"]);
					}
				}

				// Marks every row as unchanged, so the returned dataset has no pending changes and
				// saving it again writes nothing.
				dsToSave.AcceptChanges();
			}
			catch (Exception ex)
			{
				// Errors propagate to the caller, which owns the transaction and decides on
				// rollback.
				throw ex;
			}

			return dsToSave;
		}

		/// <summary>
		/// Updates a dentalcarecontract for a patient based on the response.
		/// It then returns the changed dataset. 
		/// </summary>
		public DataSet UpdateDentalCareContractInfo_V6(OPUS.DataAccess.Dental.TandenV6.SubscriptionShow3Type subscription,
			int patientActorID, string orgNo)
		{
			// A null subscription falls to the else branch, whose empty contract id makes the
			// overload remove or discard the patient's FK contract.
			if (subscription != null)
			{
				List<string> listDiagnosis = new List<string>();

				// A null diagnosis array yields an empty list, so no diagnosis rows are added.
				if (subscription.diagnosis != null)
				{
					for (var i = 0; i < subscription.diagnosis.Length; i++)
					{
						listDiagnosis.Add(subscription.diagnosis[i]);
					}
				}

				// Without a care provider id, the price is not parsed and -1 is stored instead.
				if (subscription.careproviderid == null)
				{
					return UpdateDentalCareContractInfo_V6(patientActorID, null, subscription.contractid,
						orgNo, -1, subscription.startdate, subscription.enddate, listDiagnosis);
				}
				else
				{
					// decimal.Parse throws when the price is missing or not numeric, and that
					// exception reaches the caller.
					return UpdateDentalCareContractInfo_V6(patientActorID, subscription.careproviderid, subscription.contractid,
						orgNo, decimal.Parse(subscription.price), subscription.startdate, subscription.enddate, listDiagnosis);
				}

			}
			else
			{
				// Empty ids and today's dates are passed; the empty contract id fails the length
				// test in the overload, so an existing saved contract is deleted.
				return UpdateDentalCareContractInfo_V6(patientActorID, "", "", "", -1, DateTime.Today, DateTime.Today,
					new List<string>());
			}

		}

		/// <summary>
		/// This method updates the sedentalcare contract based on the responses from the service.  
		/// It then returns the changed dataset. 
		/// </summary>
		/// <param name="patientID"></param>
		/// <param name="careProviderID"></param>
		/// <param name="contractID"></param>
		/// <param name="price"></param>
		/// <param name="startDate"></param>
		/// <param name="endDate"></param>
		/// <param name="diagnosis"></param>
		/// <returns>Changed dataset, containing the updated information</returns>
		public DataSet UpdateDentalCareContractInfo_V6(int patientID, string careProviderID, string contractID,
			string orgNo, decimal price, DateTime startDate, DateTime endDate, List<string> diagnosis)
		{
			try
			{
				// Only contracts of creation type FK are loaded, and at most the first one is
				// updated.
				DataSet ds = GetDentalCareContractByPatientID_V6(patientID, Main.DentalCareContractCreationType.FK);
				DataRow drContract = null;
				DataRow drDiagnosis = null;
				DataView dvDiagnosis = null;

				// The organisation number is normalised the same way as in the outgoing requests,
				// so a stored "123456" matches an incoming "12-34 56".
				orgNo = orgNo.Replace("-", "");
				orgNo = orgNo.Replace(" ", "");


				//first time, creates a new row for the SeDentalCareContract.
				if (ds.Tables["SeDentalCareContract"].Rows.Count > 0)
				{
					drContract = ds.Tables["SeDentalCareContract"].Rows[0];
				}
				else
				{
					// A new contract gets the temporary id -1 and creation type FK until the save
					// writes it to the database.
					drContract = ds.Tables["SeDentalCareContract"].NewRow();
					drContract["SeDentalCareContractID"] = -1;
					drContract["PatientActor_ID"] = patientID;
					drContract["CreationType"] = (int)DentalCareContractCreationType.FK;
					ds.Tables["SeDentalCareContract"].Rows.Add(drContract);
				}

				//if the tandvården-dentalcare contract was canceled, set it active again.
				if (drContract["Active"] == DBNull.Value || !(bool)drContract["Active"])
					drContract["Active"] = true;

				// Each field below is written only when it differs, so a contract that already
				// matches the reply stays Unchanged and no save happens.
				if (drContract["OrganizationNumber"] == DBNull.Value || drContract["OrganizationNumber"].ToString() != orgNo)
					drContract["OrganizationNumber"] = orgNo;

				if (drContract["DentalCareContractID"] == DBNull.Value || drContract["DentalCareContractID"].ToString() != contractID)
					drContract["DentalCareContractID"] = contractID;

				if (drContract["CareProviderID"] == DBNull.Value || drContract["CareProviderID"].ToString() != careProviderID)
					drContract["CareProviderID"] = careProviderID;

				if (drContract["ContractPrice"] == DBNull.Value || Functions.NotDBNullDecimal(drContract["ContractPrice"]) != price)
					drContract["ContractPrice"] = price;

				if (drContract["StartDate"] == DBNull.Value || (DateTime)drContract["StartDate"] != startDate)
					drContract["StartDate"] = startDate;

				if (drContract["EndDate"] == DBNull.Value || (DateTime)drContract["EndDate"] != endDate)
					drContract["EndDate"] = endDate;


				// A contract id counts as valid only if it is neither "0" nor "-1" and is longer
				// than two characters, e.g. "12" fails and "123" passes.
				if (contractID != "0" && contractID != "-1" && contractID.Length > 2)
				{
					dvDiagnosis = new DataView(ds.Tables["SeDentalCareContractDiagnosis"]);
					// New diagnosis rows get temporary ids counting down from -1, e.g. two new
					// codes get -1 and -2.
					int i = -1;

					for (var y = 0; y < diagnosis.Count; y++)
					{
						// Looks for an existing row with the same code; a code that is already
						// present is skipped, and stored codes missing from the list are not
						// removed.
						dvDiagnosis.RowFilter = "DiagnosisCode = " + diagnosis[y];

						if (dvDiagnosis.Count == 0)
						{

							drDiagnosis = ds.Tables["SeDentalCareContractDiagnosis"].NewRow();
							drDiagnosis["SeDentalCareContractDiagnosisID"] = i;
							// Links the diagnosis to the contract's current id, which is still -1
							// for a contract created above.
							drDiagnosis["SeDentalCareContract_ID"] = drContract["SeDentalCareContractID"];
							drDiagnosis["DiagnosisCode"] = diagnosis[y];
							ds.Tables["SeDentalCareContractDiagnosis"].Rows.Add(drDiagnosis);
							i--;
						}
					}
				}
				else
				{
					// With no valid contract id, a saved contract (id above 0) is marked deleted,
					// while an unsaved new row is dropped by RejectChanges along with every other
					// pending edit.
					if (Functions.NotDBNullInt(drContract["SeDentalCareContractID"]) > 0)
						drContract.Delete();
					else
						ds.RejectChanges();
				}

				// The database is written only when the steps above left pending changes.
				if (ds.HasChanges())
				{
					SaveDentalCareContract_V6(ds);
				}

				return ds;
			}
			catch (Exception exp)
			{
				// The exception is rethrown unchanged, with its original stack trace.
				throw;
			}
		}

		/// <summary>
		/// Gets dental contract for a clinic
		/// </summary>
		/// <param name="businessID"></param>
		/// <returns></returns>
		public DataSet GetSePreDefDentalContractByBusinessID_V6(int businessID)
		{
			try
			{
				// Read-only lookup through the fetcher with this facade's login info.
				TandenFetcher tanden = new TandenFetcher();
				tanden.LoginInfo = this.LoginInfo;

				return tanden.GetSePreDefDentalContractByBusinessID_V3(businessID);

			}
			catch (Exception ex)
			{
				// Any exception here is turned into a null result, so callers must check for null
				// instead of catching.
				return null;
			}

		}

		/// <summary>
		/// Saves changes to predefined dental contracts and their diagnoses.
		/// </summary>
		/// <param name="updatedDataSet">The dataset holding the changes.</param>
		/// <returns>The saved dataset.</returns>
		public DataSet UpdateSePreDefDentalContract_V6(DataSet updatedDataSet)
		{
			try
			{
				// The two updates below run as separate modifier calls and do not share a
				// transaction in this method.
				TandenModifier tanden = new TandenModifier();
				tanden.LoginInfo = this.LoginInfo;

				if (updatedDataSet.Tables.Contains("SePreDefDentalContract"))
				{
					if (updatedDataSet.Tables["SePreDefDentalContract"].Rows.Count > 0)
					{
						// Diagnoses are saved only after their contracts, and only when the
						// contract table exists and has rows; a dataset with diagnosis changes
						// alone writes nothing.
						updatedDataSet = tanden.UpdateSePreDefDentalContract_V3(updatedDataSet);

						if (updatedDataSet.Tables.Contains("SePreDefDentalContractDiagnosis"))
						{
							if (updatedDataSet.Tables["SePreDefDentalContractDiagnosis"].Rows.Count > 0)
							{
								// The dataset returned by the contract update is the one passed to
								// the diagnosis update.
								updatedDataSet = tanden.UpdateSePreDefDentalContractDiagnosis_V3(updatedDataSet);

							}
						}
					}
				}

				return updatedDataSet;
			}
			catch (Exception ex)
			{
				throw ex;
			}

		}
		#endregion LOCAL METHODS

		#region FILEHANDLER
		/// <summary>
		/// Sends a file attachment to the service.
		/// </summary>
		/// <returns>The receipt returned by the service.</returns>
		public OPUS.DataAccess.Dental.TandenV6.ReceiptType FileSendAttachment_V6(int businessID,  string clinicId, string orgNumber, string userId, string filename, string contentType,
			byte[] base64Content, string externalId, string transactionid,
			 bool endflag, Guid requestId, System.Security.Cryptography.X509Certificates.X509Certificate2 cert)
		{
			OPUS.DataAccess.Dental.TandenV6.ReceiptType receipt = null;
			// Attachments use the default timeout and the XML wrapper client, unlike the
			// subscription calls, which use the critical timeout.
			var oWS = new TandenServiceXmlWrapper_V6(UrlEndpoint, WSDefaultTimeout);

			try
			{

				// MTOM is switched on so that the attachment bytes are sent as a binary part
				// rather than inline text.
				oWS.RequireMtom = true;
				// The certificate comes from the caller rather than being looked up by business id
				// as in the subscription methods.
				oWS.ClientCertificates.Add(cert);

				var attachment = new OPUS.DataAccess.Dental.TandenV6.SendAttachmentRequest2Type();

				var content = new OPUS.DataAccess.Dental.TandenV6.base64Binary();
				content.contentType = contentType;
				// The raw bytes go into the base64Binary value; the serializer handles the
				// encoding.
				content.Value = base64Content;

				attachment.requestid = requestId.ToString();
				attachment.vendorname = _vendorname;
				attachment.versionnumber = _productVersion;
				attachment.productname = _productname;
				attachment.content = content;
				attachment.filename = filename;
				attachment.clinicid = clinicId;
				attachment.endflag = endflag;
				attachment.userid = userId;
				attachment.externalid = externalId;
				// Only hyphens are removed from the organisation number here, not spaces.
				attachment.organizationnumber = orgNumber.Replace("-", "");
				// The transaction id is left-padded with zeros to ten characters, e.g. "123"
				// becomes "0000000123"; longer ids are sent unchanged.
				attachment.transactionid = transactionid.PadLeft(10, '0');

				// The receipt is returned as the service sent it, without checking its contents.
				receipt = oWS.FKTVSendAttachmentv2(attachment);
			}

			catch (Exception exc)
			{
				// Exceptions from building or sending the attachment are converted by
				// GetOpusException.
				throw GetOpusException(exc);
			}

			return receipt;
		}


		#endregion

		#region classvariables
		/// <summary>
		/// Corrects the claim amount result for a request and patient.
		/// </summary>
		public void CorrectClaimAmountResult_V6(Guid requestID, int patientActorID, decimal amount)
		{
			var tanden = new TandenModifier();
			tanden.LoginInfo = this.LoginInfo;

			// The connection and transaction are opened before the try block, so a failure to open
			// them is thrown directly, with no rollback.
			var conn = new SqlConnection(this.LoginInfo.ConnectionString);
			conn.Open();
			var trans = conn.BeginTransaction();

			try
			{
				// The correction runs inside this method's own transaction and is committed only
				// when the modifier returns without error.
				tanden.CorrectClaimAmountResult_V3(ref conn, ref trans, requestID, patientActorID, amount);

				trans.Commit();
			}
			catch (Exception ex)
			{
				// Any failure undoes the correction before the exception is rethrown.
				trans.Rollback();
				throw ex;
			}
			finally
			{
				// The connection is closed after either commit or rollback.
				conn.Close();
			}
		}

		/// <summary>
		/// Counts the invoices for a request.
		/// </summary>
		/// <param name="requestID"></param>
		/// <returns></returns>
		public int CountInvoiceByRequestID_V6(Guid requestID)
		{
			var tanden = new TandenFetcher();
			tanden.LoginInfo = this.LoginInfo;

			try
			{
				// Forwards to the fetcher; exceptions are rethrown to the caller.
				return tanden.CountInvoiceByRequestID_V3(requestID);
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Counts the unsubmitted dental contract messages for a patient.
		/// </summary>
		/// <param name="patientID"></param>
		/// <returns></returns>
		public int CountUnsubmittedDentalContractMsg_V6(int patientID)
		{
			TandenFetcher tanden = new TandenFetcher();
			tanden.LoginInfo = this.LoginInfo;

			try
			{
				// Forwards the patient id to the fetcher and returns its count.
				return tanden.CountUnsubmittedDentalContractMsg_V3(patientID);
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Gets the claim message for a request.
		/// </summary>
		/// <param name="requestID"></param>
		/// <returns></returns>
		public DataSet GetClaimMessageByRequestID_V6(Guid requestID, bool includeTreatments)
		{
			TandenFetcher tanden = new TandenFetcher();
			tanden.LoginInfo = this.LoginInfo;

			try
			{
				// includeTreatments is passed straight through to the fetcher.
				return tanden.GetClaimMessageByRequestID_V3(requestID, includeTreatments);
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Returns pre-assessment messages (TandenV6.GetMessageResponseType, TandenV6.ResponseType).
		/// </summary>
		/// <param name="businessID">RALLAVIK2 businessID</param>
		public DataSet GetPreAssessmentClaimResponse_V6(int businessID)
		{
			// Passes Guid.Empty as the request id argument of the two-parameter overload.
			return this.GetPreAssessmentClaimResponse_V6(businessID, Guid.Empty);
		}


		#endregion classvariables
	}
}
