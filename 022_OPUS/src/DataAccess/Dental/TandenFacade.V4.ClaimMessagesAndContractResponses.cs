/*
 * Reads dental claim messages, examinations and care contracts, and applies received contract
 * responses to the stored contracts. Most public methods build a TandenFetcher with the caller's
 * LoginInfo, hand the call to it and turn any exception into null or zero.
 * GetDentalCareContractResponse_V4 deserializes stored unhandled subscription responses into a
 * two-table DataSet through the two Add helpers. ProcessDentalCareContractResponses_V4 matches
 * those rows, and error responses, against the clinic's contract messages by RequestID. It then
 * saves the changed contracts and marks the matched responses handled inside one SQL transaction.
 */
using System;
using System.IO;
using System.Data;
using System.Collections.Generic;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using OPUS.Main;

namespace OPUS.DataAccess.Dental {
	
	public partial class TandenFacade {
		
		/// <summary>
		/// Any exception from the fetcher is swallowed and returned as null, so callers cannot tell
		/// a failed query from an empty answer; the V4 facade forwards to the fetcher's V3 query,
		/// as most of the methods below do.
		/// </summary>
		public virtual DataSet GetClaimMessageByClinicID_V4(string clinicID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetClaimMessageByClinicID_V3(clinicID);
			}
			catch (Exception ){
				return null;
			}
		}

		public DataSet GetClaimMessageInfoByClinicID_V4(string clinicID, int fkActorID, bool includeTreated) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetClaimMessageInfoByClinicID_V3(clinicID, fkActorID, includeTreated);
			}
			catch(Exception ){
				return null;
			}
		}

		/// <summary>
		/// Unlike its neighbours this forwards to the fetcher's V4 query, passing a fixed false as
		/// the fourth argument.
		/// </summary>
		public DataSet GetSubscriptionInfoByClinicID_V4(String clinicID, int fkActorID, bool includeTreated) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetSubscriptionInfoByClinicID_V4(clinicID, fkActorID, includeTreated, false);
			}
			catch(Exception ){
				return null;
			}
		}

		public virtual DataSet GetUnHandledClaimMessageByClinicID_V4(string clinicID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetUnHandledClaimMessageByClinicID_V3(clinicID);
			}
			catch(Exception ){
				return null;
			}
		}

		/// <summary>
		/// ProcessDentalCareContractResponses_V4 calls this with a list holding only -1 and expects
		/// the result to contain the SeDentalCareContract and SeDentalCareContractMessage tables.
		/// </summary>
		public virtual DataSet GetDentalCareContractsByClinicID_V4(string clinicID, List<short> treated){
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetDentalCareContractsByClinicID_V3(clinicID, treated);
			}
			catch(Exception ){
				return null;
			}
		}

		public virtual DataSet GetClaimMessageByID_V4(int ID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetClaimMessageByID_V3(ID);
			}
			catch(Exception ){
				return null;
			}
		}

		public virtual DataSet GetClaimMessageByRecordID_V4(List<int> recordID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetClaimMessageByRecordID_V3(recordID);
			} catch(Exception ){
				return null;
			}
		}

		public virtual DataSet GetNewClaimMessageByRecordID_V4(List<int> recordID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetNewClaimMessageByRecordID_V3(recordID);
			} catch(Exception ){
				return null;
			}
		}

		/// <summary>
		/// Returns 0 both when no claims match and when the fetcher throws, so a zero count does
		/// not prove the lookup ran.
		/// </summary>
		public int CountPreviousClaims_V4(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.CountPreviousClaims_V3(ClinicID, PatientID, date, onlyNonSubmitted);
			}
			catch(Exception ){
				return 0;
			}
		}

		public virtual DataSet GetDentalExaminationById_V4(int ExaminationID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetDentalExaminationById_V3(ExaminationID);
			}
			catch(Exception ){
				return null;
			}
		}


		/// <summary>
		/// Builds, without a try block, a DataSet with one ContractResponse row per recognised
		/// stored response and one CommentaryDetails row per commentary entry; deserialization or
		/// parse failures propagate to the caller.
		/// </summary>
		public virtual DataSet GetDentalCareContractResponse_V4(int businessID) {
			TandenFetcher tfEntity = new TandenFetcher();
			MemoryStream stream = null;
			object obj = null;
			TandenV4.GetMessageResponseType ResponseV3 = null;
			TandenV4.SubscriptionDentalCareNotificationResponse3Type subResponseV3 = null;
			TandenV4.SubscriptionDentalCareNotificationResponse4Type subResponseV4 = null;

			tfEntity.LoginInfo = LoginInfo;
			// Only unhandled Subscription responses for the business are read; each row must carry
			// the serialized message bytes in XMLMessage and a ReceivedTime.
			DataSet receivedContractResponse = tfEntity.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Subscription);
			DataSet returnDataSet = new DataSet();
			returnDataSet.Tables.Add(new DataTable("ContractResponse"));
			returnDataSet.Tables["ContractResponse"].Columns.Add("RequestID", typeof(Guid));
			returnDataSet.Tables["ContractResponse"].Columns.Add("ContractID", typeof(long));
			returnDataSet.Tables["ContractResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
			returnDataSet.Tables["ContractResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
			returnDataSet.Tables["ContractResponse"].Columns.Add("RfrID", typeof(long));
			returnDataSet.Tables["ContractResponse"].Columns.Add("RfrStatus", typeof(int));

			// Commentary rows repeat the response's RequestID so they can be joined back to
			// ContractResponse.
			returnDataSet.Tables.Add(new DataTable("CommentaryDetails")); //Create a extends dataset table with commentary details from retryponses
																		  //if any commentary exist.
			returnDataSet.Tables["CommentaryDetails"].Columns.Add("RequestID", typeof(Guid));
			returnDataSet.Tables["CommentaryDetails"].Columns.Add("Id", typeof(int));
			returnDataSet.Tables["CommentaryDetails"].Columns.Add("Code", typeof(int));
			returnDataSet.Tables["CommentaryDetails"].Columns.Add("Commentary", typeof(string));

			for (int i = 0; i < receivedContractResponse.Tables["SeFKResponseMessage"].Rows.Count; i++)
			{
				XmlSerializer serializer = new XmlSerializer(typeof(TandenV4.GetMessageResponseType));
				BinaryFormatter formatter = new BinaryFormatter();
				formatter.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
				// XMLMessage holds a binary-formatted object graph, not XML text, and type
				// resolution goes through the custom binder set above.
				stream = new MemoryStream((Byte[])receivedContractResponse.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
				obj = formatter.Deserialize(stream);
				stream.Close();
				// Stored messages may be V2, V3 or V4; older ones are cast up one step at a time,
				// V2 to V3 and then V3 to V4, so the code below only handles TandenV4 types, and
				// any other type throws InvalidCastException on the cast.
				if (obj.GetType() == typeof(TandenV2.GetMessageResponseType))
					obj = (TandenV3.GetMessageResponseType)(TandenV2.GetMessageResponseType)obj;

				if (obj.GetType() == typeof(TandenV3.GetMessageResponseType))
					ResponseV3 = (TandenV4.GetMessageResponseType)(TandenV3.GetMessageResponseType)obj;
				else
					ResponseV3 = (TandenV4.GetMessageResponseType)obj;

				// Items of any other type add no row, so ContractResponse can have fewer rows than
				// SeFKResponseMessage.
				if (ResponseV3.Item.GetType() == typeof(TandenV4.SubscriptionDentalCareNotificationResponse3Type))
				{
					subResponseV3 = (TandenV4.SubscriptionDentalCareNotificationResponse3Type)ResponseV3.Item;
					DateTime receivedTime = (DateTime)receivedContractResponse.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
					AddDentalCareContractResponseV3_V4(subResponseV3, returnDataSet, receivedTime);
				}
				else if (ResponseV3.Item.GetType() == typeof(TandenV4.SubscriptionDentalCareNotificationResponse4Type))
				{
					subResponseV4 = (TandenV4.SubscriptionDentalCareNotificationResponse4Type)ResponseV3.Item;
					DateTime receivedTime = (DateTime)receivedContractResponse.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
					AddDentalCareContractResponseV4_V4(subResponseV4, returnDataSet, receivedTime);
				}


			}
			return returnDataSet;
		}

		/// <summary>
		/// requestid must parse as a Guid and contractid as an Int64, otherwise a FormatException
		/// propagates; a null amount or rfrid leaves that column DBNull.
		/// </summary>
		private void AddDentalCareContractResponseV4_V4(TandenV4.SubscriptionDentalCareNotificationResponse4Type contractResponseV4, DataSet returnDataSet, DateTime receivedTime)
		{
			DataRow addResponse = returnDataSet.Tables["ContractResponse"].NewRow();
			addResponse["RequestID"] = new Guid(contractResponseV4.requestid);
			addResponse["ContractID"] = Int64.Parse(contractResponseV4.contractid);
			if (contractResponseV4.totalreimbursementamount != null)
				addResponse["AtbUsageTotal"] = decimal.Parse(contractResponseV4.totalreimbursementamount);
			addResponse["ReceivedTime"] = receivedTime;
			if (contractResponseV4.rfrid != null)
				addResponse["RfrID"] = Int64.Parse(contractResponseV4.rfrid);
			// Item0 leaves RfrStatus DBNull, as does any status outside M, A and D, which the
			// switch has no case for.
			if (contractResponseV4.rfrstatus != TandenV4.RfrStatus.Item0) //Item0 = N (normal)
			{
				switch (contractResponseV4.rfrstatus)
				{
					case TandenV4.RfrStatus.M:
						addResponse["RfrStatus"] = FKRfrStatus.ManualHandling;
						break;
					case TandenV4.RfrStatus.A:
						addResponse["RfrStatus"] = FKRfrStatus.Approved;
						break;
					case TandenV4.RfrStatus.D:
						addResponse["RfrStatus"] = FKRfrStatus.Declined;
						break;
				}
			}

			// The contract row is added before its commentary rows, and each commentary row
			// carries the same request Guid.
			returnDataSet.Tables["ContractResponse"].Rows.Add(addResponse);

			if (contractResponseV4.commentary != null)
			{
				for (int i = 0; i < contractResponseV4.commentary.Length; i++) //if any commentary exist, add commentary details
				{
					addResponse = returnDataSet.Tables["CommentaryDetails"].NewRow();
					addResponse["RequestID"] = new Guid(contractResponseV4.requestid);
					addResponse["Id"] = contractResponseV4.commentary[i].id;
					addResponse["Code"] = contractResponseV4.commentary[i].code;
					addResponse["Commentary"] = contractResponseV4.commentary[i].commentary;
					returnDataSet.Tables["CommentaryDetails"].Rows.Add(addResponse);
				}
			}
		}

		/// <summary>
		/// Same mapping as the V4 helper, applied to the Response3Type shape, writing into the same
		/// two tables.
		/// </summary>
		private void AddDentalCareContractResponseV3_V4(TandenV4.SubscriptionDentalCareNotificationResponse3Type contractResponseV3, DataSet returnDataSet, DateTime receivedTime)
		{
			DataRow addResponse = returnDataSet.Tables["ContractResponse"].NewRow();
			addResponse["RequestID"] = new Guid(contractResponseV3.requestid);
			addResponse["contractID"] = Int64.Parse(contractResponseV3.contractid);
			if (contractResponseV3.totalreimbursementamount != null)
				addResponse["AtbUsageTotal"] = decimal.Parse(contractResponseV3.totalreimbursementamount);
			addResponse["ReceivedTime"] = receivedTime;
			if (contractResponseV3.rfrid != null)
				addResponse["RfrID"] = Int64.Parse(contractResponseV3.rfrid);
			if (contractResponseV3.rfrstatus != TandenV4.RfrStatus.Item0) //Item0 = N (normal)
			{
				switch (contractResponseV3.rfrstatus)
				{
					case TandenV4.RfrStatus.M:
						addResponse["RfrStatus"] = FKRfrStatus.ManualHandling;
						break;
					case TandenV4.RfrStatus.A:
						addResponse["RfrStatus"] = FKRfrStatus.Approved;
						break;
					case TandenV4.RfrStatus.D:
						addResponse["RfrStatus"] = FKRfrStatus.Declined;
						break;
				}
			}
			returnDataSet.Tables["ContractResponse"].Rows.Add(addResponse);

			if(contractResponseV3.commentary != null)
			{
				for (int i = 0; i < contractResponseV3.commentary.Length; i++) //if any commentary exist, add commentary details
				{
					addResponse = returnDataSet.Tables["CommentaryDetails"].NewRow();
					addResponse["RequestID"] = new Guid(contractResponseV3.requestid);
					addResponse["Id"] = contractResponseV3.commentary[i].id;
					addResponse["Code"] = contractResponseV3.commentary[i].code;
					addResponse["Commentary"] = contractResponseV3.commentary[i].commentary;
					returnDataSet.Tables["CommentaryDetails"].Rows.Add(addResponse);
				}
			}
		}

		/// <summary>
		/// Applies received responses to the clinic's contract messages, then persists them; unlike
		/// the getters it rethrows failures after rolling back.
		/// </summary>
		public virtual DataSet ProcessDentalCareContractResponses_V4(int businessID, string clinicID)
		{

			TandenFetcher FetchDB = new TandenFetcher();
			TandenModifier ModifyDB = new TandenModifier();
			System.Data.SqlClient.SqlTransaction Tranny = null; //Transaction
			System.Data.SqlClient.SqlConnection Connection = null;
			FetchDB.LoginInfo = LoginInfo;
			ModifyDB.LoginInfo = LoginInfo;
			List<short> treated = new List<short>();
			// The single value -1 is the only filter passed to the contracts query.
			treated.Add(-1);

			// All three data sets are read before any connection or transaction is opened, so
			// these reads are not part of the save transaction.
			DataSet Response = GetDentalCareContractResponse_V4(businessID);
			DataSet Contracts = GetDentalCareContractsByClinicID_V4(clinicID, treated);
			DataSet Error = GetErrorResponse_V4(businessID);
			// Skapar vy för tabellen SeDentalCare
			DataView FRetCon = new DataView(Contracts.Tables["SeDentalCareContract"]);
			// Skapar vy för tabellen SeDentalCareContractMessage
			DataView FRetConMes = new DataView(Contracts.Tables["SeDentalCareContractMessage"]);
			// Skapar vy för tabellen CommentaryDetails
			DataView commentaryView = new DataView(Response.Tables["CommentaryDetails"]);

			DataRow FRetResRow = null;

			// Collects the request IDs that will be marked handled; responses left out remain
			// unhandled and are read again on a later run.
			List<Guid> handledRequestID = new List<Guid>();

			for (int r = 0; r < Response.Tables["ContractResponse"].Rows.Count; r++)
			{
				FRetResRow = Response.Tables["ContractResponse"].Rows[r];
				// The Guid text is quoted so the RowFilter compares it as a string literal.
				FRetConMes.RowFilter = " RequestID = '" + FRetResRow["RequestID"].ToString() + "'";

				//The COMMENTARY that exists. 
				commentaryView.RowFilter = " RequestID = '" + FRetResRow["RequestID"].ToString() + "'";
				// A response with no matching contract message is skipped and not marked handled.
				if (FRetConMes.Count > 0)
				{
					// Fields are overwritten only when the message is not yet OK or still awaits
					// manual handling; for example a NotOk message becomes OK with the response's
					// contract ID, amount and RfrStatus, while an already OK, Approved message
					// keeps its values.
					if ((OPUS.General.Functions.NotDBNullInt(FRetConMes[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK) || (OPUS.General.Functions.NotDBNullInt(FRetConMes[0]["RfrStatus"]) == (int)FKRfrStatus.ManualHandling))
					{
						// Narrows the contract view to the row owning this message, and FRetCon[0]
						// assumes such a row exists.
						FRetCon.RowFilter = " SeDentalCareContractID = " + FRetConMes[0]["SeDentalCareContract_ID"].ToString() + " AND SeDentalCareContractMessageID = " + FRetConMes[0]["SeDentalCareContractMessageID"].ToString();
						FRetCon[0]["DentalCareContractID"] = FRetResRow["ContractID"];
						FRetConMes[0]["ReceivedStatus"] = (int)FKResponseResultType.OK; //OK
						FRetConMes[0]["ReceivedDate"] = FRetResRow["ReceivedTime"];
						FRetConMes[0]["ResponseMessage"] = "";
						FRetConMes[0]["ATBResponse"] = FRetResRow["AtbUsageTotal"];
						FRetConMes[0]["RfrStatus"] = FRetResRow["RfrStatus"];
						FRetConMes[0]["RfrID"] = FRetResRow["RfrId"];
					}

					//If there is any commentary
					if (commentaryView.Count > 0)
					{
						// Commentary is appended on each matching response whether or not the
						// fields were updated; existing text "X" with commentaries "A" and "B"
						// becomes "XA", a newline, "B" and a newline.
						for (int c = 0; c < commentaryView.Count; c++)
						{
							FRetConMes[0]["FKResponseCommentary"] = FRetConMes[0]["FKResponseCommentary"]?.ToString() + commentaryView[c]["Commentary"]?.ToString() + Environment.NewLine;
						}
					}

					// Marked handled even when no field changed, since the message matched.
					handledRequestID.Add(new Guid(FRetResRow["RequestID"].ToString()));
				}
			}

			DataRow FRetErrRow = null;
			// Error responses only touch messages that are not yet OK, so an error never
			// overwrites a success set above or earlier; an error for an OK message is not marked
			// handled.
			for (int e = 0; e < Error.Tables["ErrorResponse"].Rows.Count; e++)
			{
				FRetErrRow = Error.Tables["ErrorResponse"].Rows[e];
				FRetConMes.RowFilter = "RequestID = '" + FRetErrRow["RequestID"].ToString() + "'";
				if (FRetConMes.Count > 0 && (OPUS.General.Functions.NotDBNullInt(FRetConMes[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK))
				{
					FRetConMes[0]["ResponseMessage"] = FRetErrRow["ErrorText"];
					FRetConMes[0]["ReceivedStatus"] = FKResponseResultType.NotOk;
					FRetConMes[0]["ReceivedDate"] = FRetErrRow["ReceivedTime"];
					handledRequestID.Add(new Guid(FRetErrRow["RequestID"].ToString()));
				}
			}


			try
			{
				// When no contract row changed, only the handled flags are written.
				if (Contracts.HasChanges())
				{
					Connection = new System.Data.SqlClient.SqlConnection(LoginInfo.ConnectionString);
					Connection.Open();
					Tranny = Connection.BeginTransaction();
					//Save all the changes. Happens before FKResponse are Saved, Otherwise, FK (Foreign Key) violation....
					SaveDentalCareContract_V4(Contracts, ref Tranny, ref Connection);
					// Both saves share the same connection and transaction, so the commit covers
					// them together.
					ModifyDB.SaveHandledFKResponseMessages_V3(ref Connection, ref Tranny, handledRequestID);
					Tranny.Commit();
				}
				else
				{
					Connection = new System.Data.SqlClient.SqlConnection(LoginInfo.ConnectionString);
					Connection.Open();
					Tranny = Connection.BeginTransaction();
					ModifyDB.SaveHandledFKResponseMessages_V3(ref Connection, ref Tranny, handledRequestID);
					Tranny.Commit();
				}

				return Contracts;
			}
			catch (Exception RogueException)
			{
				// Tranny is null if opening the connection failed, in which case there is nothing
				// to roll back.
				if (Tranny != null)
				{
					Tranny.Rollback();
				}
				throw RogueException;
			}
			finally
			{
				if (Connection != null)
				{
					// Runs on success and failure alike, closing the connection opened in
					// whichever branch ran.
					Connection.Close();
				}
			}
		}
	}
}
