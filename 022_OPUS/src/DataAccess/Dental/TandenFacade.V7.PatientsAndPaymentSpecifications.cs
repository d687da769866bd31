/*
 * Wraps TandenFetcher and TandenModifier calls for the facade. Each method creates its own fetcher
 * or modifier and copies this.LoginInfo into it before any call. The simple read methods pass a
 * fetched DataSet straight through and return null when the fetch throws. The others load stored
 * response messages, whose XMLMessage column holds binary-serialized objects, unwrap them through
 * GetMessageResponseType_V7, and flatten them into DataSets built in memory, sending
 * PaymentSpecificationResponse2Type and PaymentSpecificationResponse3Type items to separate row
 * builders. CheckPatients_V7 resolves each actor's identity before checking it, and
 * ResetSeClaimMessageTreated_V7 clears treated flags for a contract and its reimbursed claims.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using System.Xml;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.Main;
using OPUS.General;

namespace OPUS.DataAccess.Dental
{
	public partial class TandenFacade : Base
    {
		/// <summary>
		/// Any exception from the fetcher is caught and turned into a null return, so callers must
		/// test the result for null rather than catch.
		/// </summary>
		public DataSet GetSeDentalCareContractByActorID_V7(int actorID)
		{

			DataSet resultSet;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				// The fetcher is not shared between calls, so the login info has to be copied onto
				// each new instance before the query runs.
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.GetSeDentalCareContractByActorID_V3(actorID);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}

		/// <summary>
		/// Same null-on-exception pass-through as the contract lookup above, here for the patient
		/// rows of one actor.
		/// </summary>
		public DataSet GetSeFKPatientByActorID_V7(int actorID)
		{
			DataSet resultSet;
			try
			{
				TandenFetcher fetcher = new TandenFetcher();
				fetcher.LoginInfo = this.LoginInfo;

				resultSet = fetcher.GetSeFKPatientByActorID_V3(actorID);
			}
			catch (Exception e)
			{
				return null;
			}
			return resultSet;
		}

		/// <summary>
		/// Fetches submit info for all given actors in one query, then for each row of its Patient
		/// table resolves the identity to send and runs TandenCheckPatient_V7. Nothing is returned
		/// and exceptions from either step are not caught, so one failing patient stops the ones
		/// after it.
		/// </summary>
		public void CheckPatients_V7(List<int> actors, int businessID, string clinicID,
			string userSSN, string orgNo, bool alwaysCheck)
		{

			TandenFetcher fetcher = new TandenFetcher();
			fetcher.LoginInfo = this.LoginInfo;

			ItemChoiceType1 patientIDType;

			string patientIdentity;
			foreach (DataRow dr in fetcher.GetPatientFKSubmitInfo(actors).Tables["Patient"].Rows)
			{
				// The ID type is reset for every row because GetPatientIdentity_V7 takes it by ref
				// and may change it; without the reset one patient's type would carry over to the
				// next.
				patientIDType = ItemChoiceType1.socialsecuritynumber;
				// ActorID is read as text and parsed, so a null or non-numeric value throws
				// FormatException here.
				patientIdentity = this.GetPatientIdentity_V7(int.Parse(dr["ActorID"].ToString()),
					ref patientIDType,
					
					dr["Country"].ToString(),
					dr["DisplayedPersonalNo"].ToString(),
					dr["EuCertificateNo"].ToString(),
					dr["PassportNo"].ToString());
				TandenCheckPatient_V7(userSSN,
					businessID,
					clinicID,
					int.Parse(dr["ActorID"].ToString()),
					patientIdentity,
					patientIDType,
					orgNo,
					alwaysCheck);
			}
		}

		/// <summary>
		/// Builds one ErrorResponse row per error entry across all unhandled error messages the
		/// fetcher returns for the business and requestID. A message whose error array is null adds
		/// no rows, so two messages holding 3 and 0 errors give 3 rows. ReceivedTime comes from the
		/// stored message row, not from the deserialized object.
		/// </summary>
		public DataSet GetErrorResponse_V7(int businessID, System.Guid requestID)
		{
			TandenFetcher fetcher = new TandenFetcher();
			fetcher.LoginInfo = this.LoginInfo;

			System.IO.MemoryStream ms = null;
			Object deSerializedObject = null;

			GetMessageResponseType response = null;
			ErrorMessageType errorMessage = null;

			// Get all messages
			DataSet dsResult = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Error,requestID);

			// Create Dataset to hold all data
			DataSet dsResponse = new DataSet();

			// Create Datatable ErrorResponse
			dsResponse.Tables.Add(new DataTable("ErrorResponse"));
			DataRow dr = null;
        
            
			// ErrorResponse table
			dsResponse.Tables["ErrorResponse"].Columns.Add("RequestID", typeof(Guid));
			dsResponse.Tables["ErrorResponse"].Columns.Add("ErrorCode", typeof(string));
			dsResponse.Tables["ErrorResponse"].Columns.Add("ErrorText", typeof(string));
			dsResponse.Tables["ErrorResponse"].Columns.Add("ErrorDetails", typeof(string));
			dsResponse.Tables["ErrorResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

			for (int i = 0; i < dsResult.Tables["SeFKResponseMessage"].Rows.Count; i++)
			{
				dr = null;
				XmlSerializer ser = new XmlSerializer(typeof(GetMessageResponseType));
                
				BinaryFormatter bFormatter = new BinaryFormatter();
				bFormatter.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();

				// XMLMessage holds binary-serialized bytes, not XML text, so it is read through
				// BinaryFormatter; the custom Binder controls how serialized type names are
				// resolved to types during that read.
				ms = new System.IO.MemoryStream((byte[])dsResult.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
				deSerializedObject = bFormatter.Deserialize(ms);
				response = this.GetMessageResponseType_V7(deSerializedObject);
				// The item is cast straight to ErrorMessageType, so a message of another kind in
				// this result set throws InvalidCastException.
				errorMessage = (ErrorMessageType)response.Item;
				ms.Close();
				if (errorMessage.error != null)
				{
					for (int y = 0; y < errorMessage.error.Length; y++)
					{
						dr = dsResponse.Tables["ErrorResponse"].NewRow();

						// requestid is a string on the response type and is parsed here, so it
						// must be a valid GUID string or the Guid constructor throws.
						dr["RequestID"] = new Guid(errorMessage.requestid);
						dr["ErrorCode"] = errorMessage.error[y].errorcode;
						dr["Errortext"] = errorMessage.error[y].errortext;
						dr["ErrorDetails"] = errorMessage.error[y].errordetails;
						dr["ReceivedTime"] = (DateTime)dsResult.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];

						dsResponse.Tables["ErrorResponse"].Rows.Add(dr);
					}
				}
			}
			return dsResponse;
		}

		/// <summary>
		/// Resets the contract's treated flag for faktID first, then resets each reimbursed claim
		/// listed in the stored response message, or resets claims by faktID when no stored message
		/// is found. Returns true once at least one claim reset is issued; a stored message with a
		/// null or empty claim list returns false even though the contract reset already ran.
		/// </summary>
		public bool ResetSeClaimMessageTreated_V7(int seFKResponseID, int faktID)
		{
			TandenFetcher fetcher = new TandenFetcher();
			fetcher.LoginInfo = this.LoginInfo;

			TandenModifier modifier = new TandenModifier();
			modifier.LoginInfo = this.LoginInfo;
			bool response = false;

			System.IO.MemoryStream ms = null;
			BinaryFormatter bFormatter = null;
			Object deSerializedObject = null;
            PaymentSpecificationResponse3Type dr = null;

			
			DataSet dsResult = fetcher.GetSeFKResponseMessageByID_V3(seFKResponseID);
			modifier.ResetSeDentalContractTreated_V3(faktID);

			// Check if payment has been treated
			if (dsResult.Tables["SeFkPatientActor"].Rows.Count > 0)
			{
				XmlSerializer ser = new XmlSerializer(typeof(GetMessageResponseType));
				bFormatter = new BinaryFormatter();
				bFormatter.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();
				ms = new System.IO.MemoryStream((byte[])dsResult.Tables["SeFkPatientActor"].Rows[0]["XMLMessage"]);
				deSerializedObject = bFormatter.Deserialize(ms);
				object responseItem = this.GetMessageResponseType_V7(deSerializedObject).Item;
				// Response2 claims are reset inline while every other item is cast to Response3
				// and handed to ResetPaymentSpecRow_V7; both paths pass an empty string and the
				// claim ID to the modifier.
				if (responseItem is PaymentSpecificationResponse2Type)
				{
					PaymentSpecificationResponse2Type paymentSpecificationResponse2 = (PaymentSpecificationResponse2Type)responseItem;
					if (paymentSpecificationResponse2.reimbursedclaim != null)
					{
						for (int i = 0; i < paymentSpecificationResponse2.reimbursedclaim.Length; i++)
						{
							modifier.ResetSeClaimMessageTreated_V3("", paymentSpecificationResponse2.reimbursedclaim[i].claimid);
							response = true;
						}
					}
				}
				else
				{
					dr = (PaymentSpecificationResponse3Type)responseItem;
					response = ResetPaymentSpecRow_V7(dr,ref modifier);
				}
				ms.Close();

				dr = null;
			}
			else
			{
				// Without a stored message the single-argument overload resets by faktID, and the
				// result is reported as true without any check.
				modifier.ResetSeClaimMessageTreated_V3(faktID);
				response = true;
			}

			return response;
		}

		/// <summary>
		/// Selects messages by SeFKResponseMessageID when requestID is Guid.Empty and by request ID
		/// otherwise, then flattens them into the same two-table layout as
		/// GetPaymentSpecificationResponse_V7, without a MissingXML table.
		/// </summary>
		public DataSet GetPaymentSpecificationByID_V7(System.Guid requestID, int SeFKResponseMessageID)
		{
			TandenFetcher fetcher = new TandenFetcher();
			fetcher.LoginInfo = this.LoginInfo;

			System.IO.MemoryStream ms = null;
			GetMessageResponseType response = null;
			Object deSerializedObject = null;
            PaymentSpecificationResponse3Type pResponse = null;

			DataSet dsResult = null;
			if (requestID == Guid.Empty)
				dsResult = fetcher.GetPaymentSpecificationByMessageID_V3(SeFKResponseMessageID);
			else
				dsResult = fetcher.GetPaymentSpecificationByRequestID_V3(requestID);

			// Create Dataset to hold all data
			DataSet dsResponse = new DataSet();

			// Create Datatable PaymentSpecificationResponse
			dsResponse.Tables.Add(new DataTable("PaymentSpecificationResponse"));
			// ReimbursedClaim rows tie back to their header rows only through the shared RequestID
			// and SeFKResponseMessageID values; no DataRelation links the tables.
			dsResponse.Tables.Add(new DataTable("ReimbursedClaim"));
            
			// PaymentSpecificationResponse table
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(Guid));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID",typeof(string));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID",typeof(string));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount",typeof(decimal));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("TotalMunicipalAmount", typeof(decimal));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", typeof(DateTime));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(Guid));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));

			// ReimbursedClaim table
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("RequestID", typeof(Guid));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("ClaimID", typeof(string));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", typeof(string));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", typeof(decimal));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("MunicipalAmount", typeof(decimal));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity",typeof(string));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", typeof(string));




			for (int i = 0; i < dsResult.Tables["SeFKResponseMessage"].Rows.Count; i++)
			{
				DataRow dr = 	dsResponse.Tables["PaymentSpecificationResponse"].NewRow();

				XmlSerializer ser = new XmlSerializer(typeof(GetMessageResponseType));
                
				BinaryFormatter bFormatter = new BinaryFormatter();
				bFormatter.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();

				ms = new System.IO.MemoryStream((byte[])dsResult.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
				deSerializedObject = bFormatter.Deserialize(ms);
				response = this.GetMessageResponseType_V7(deSerializedObject);
				// Only an item whose exact runtime type is PaymentSpecificationResponse2Type takes
				// the Response2 builder, which writes zero municipal amounts; every other item is
				// cast to Response3.
				if (response.Item.GetType() == typeof(PaymentSpecificationResponse2Type))
				{
					PaymentSpecificationResponse2Type p2Response = (PaymentSpecificationResponse2Type)response.Item;
					AddPaymentResponseRow_V7_Response2Type(
							ref dsResponse,
							p2Response,
							dsResult.Tables["SeFKResponseMessage"].Rows[i]);

				}
				else
				{
					pResponse = (PaymentSpecificationResponse3Type)response.Item;
					AddPaymentResponseRow_V7(
							ref dsResponse,
							pResponse,
							dsResult.Tables["SeFKResponseMessage"].Rows[i]);
				}
				ms.Close();

				pResponse = null;
			}
			return dsResponse;
		}

		/// <summary>
		/// Collects all unhandled payment messages of a business into one
		/// PaymentSpecificationResponse row per message and one ReimbursedClaim row per reimbursed
		/// claim. A message stored with a zero-length XMLMessage is not deserialized but listed by
		/// its SeFKResponseMessageID in MissingXML, so it still shows up in the result.
		/// </summary>
		public DataSet GetPaymentSpecificationResponse_V7(int businessID)
		{
			TandenFetcher fetcher = new TandenFetcher();
			fetcher.LoginInfo = this.LoginInfo;
			
			System.IO.MemoryStream ms = null;
			BinaryFormatter bFormatter = null;
			Object deSerializedObject = null;
			GetMessageResponseType response = null;
            PaymentSpecificationResponse3Type pResponse = null;
			byte[] byteArray;

			// Get all messages
			DataSet dsResult = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Payment);

			// Create Dataset to hold all data
			DataSet dsResponse = new DataSet();

			// Create Datatable PaymentSpecificationResponse
			dsResponse.Tables.Add(new DataTable("PaymentSpecificationResponse"));
			dsResponse.Tables.Add(new DataTable("ReimbursedClaim"));
			dsResponse.Tables.Add(new DataTable("MissingXML"));
			
			// PaymentSpecificationResponse table
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(Guid));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID",typeof(string));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID",typeof(string));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount",typeof(decimal));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("TotalMunicipalAmount", typeof(decimal));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", typeof(DateTime));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(Guid));
			dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));

			// ReimbursedClaim table
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("RequestID", typeof(Guid));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("ClaimID", typeof(string));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", typeof(string));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", typeof(decimal));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("MunicipalAmount", typeof(decimal));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity",typeof(string));
			dsResponse.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", typeof(string));

			// MissingXML table (used when something goes wrong. i.e. when e-service does not store XML correctly inside there database.)
			dsResponse.Tables["MissingXML"].Columns.Add("SeFKResponseMessageID", typeof(int));


			for (int i = 0; i < dsResult.Tables["SeFKResponseMessage"].Rows.Count; i++)
			{
				XmlSerializer ser = new XmlSerializer(typeof(GetMessageResponseType));

				bFormatter = new BinaryFormatter();
				bFormatter.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();

				byteArray = (byte[])dsResult.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"];
				// Example: three messages where the second has an empty byte array give two header
				// rows and one MissingXML row. A DBNull value would already fail the byte[] cast
				// above, before this check is reached.
				if(byteArray.Length == 0)
				{
					this.AddPaymentMissingXML(ref dsResponse, dsResult.Tables["SeFKResponseMessage"].Rows[i]);
				}
				else
				{
					ms = new System.IO.MemoryStream((byte[])dsResult.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
					deSerializedObject = bFormatter.Deserialize(ms);
					response = this.GetMessageResponseType_V7(deSerializedObject);

					if (response.Item.GetType() == typeof(PaymentSpecificationResponse2Type))
					{
						PaymentSpecificationResponse2Type p2Response = (PaymentSpecificationResponse2Type)response.Item;
						AddPaymentResponseRow_V7_Response2Type(ref dsResponse, p2Response, dsResult.Tables["SeFKResponseMessage"].Rows[i]);
					}
					else
					{
						pResponse = (PaymentSpecificationResponse3Type)response.Item;
						AddPaymentResponseRow_V7(ref dsResponse, pResponse, dsResult.Tables["SeFKResponseMessage"].Rows[i]);
					}
					ms.Close();

					pResponse = null;
				}
			}
			return dsResponse;
		}

        /// <summary>
        /// Passes Guid.Empty as the request ID to the two-argument overload.
        /// </summary>
        public DataSet GetErrorResponse_V7(int businessID)
        {
            return GetErrorResponse_V7(businessID, System.Guid.Empty);
        }
    }
}
