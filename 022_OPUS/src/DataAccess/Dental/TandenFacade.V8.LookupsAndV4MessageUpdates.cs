/*
 * Builds and reads the stored replies to the TVR2008 dental web-service flow, and forwards updates
 * to the data layer. Stored response messages are fetched as DataSets, and each message's byte
 * column is read back with a binary formatter. GetMessageResponseType_V8 wraps the result, and the
 * concrete Item it holds is either flattened into new DataSets and exceptions or used to reset
 * claim flags. The fetch methods in this file create a TandenFetcher and the update methods a
 * TandenModifier, each primed with the facade's LoginInfo. The transactional V4 updates run on a
 * connection and transaction the caller owns, while the two record-creation methods open and close
 * their own.
 */
using System;
using System.Collections.Generic;
using System.Xml;
using System.Data;
using System.Web.Services.Protocols;
using System.Data.SqlClient;
using System.Xml.Serialization;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.Main;
using OPUS.General;
using OPUS.BusinessLogic.Helpers;
using System.Linq;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region [V8 methods]

        /// <summary>
        /// Returns a DataSet with a PaymentSpecificationResponse table and a ReimbursedClaim table,
        /// filled from every stored SeFKResponseMessage row that matches the request. Each message
        /// is deserialized and dispatched by the exact runtime type of its Item. A
        /// PaymentSpecificationResponse2Type goes to AddPaymentResponseRow_V8_Response2Type, and
        /// any other Item is cast to PaymentSpecificationResponse3Type and goes to
        /// AddPaymentResponseRow_V8. Both helpers receive the result DataSet by ref together with
        /// the source row. If no message matches, the two tables come back with their columns but
        /// no rows.
        /// </summary>
        public DataSet GetPaymentSpecificationByID_V8(Guid requestID, int SeFKResponseMessageID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;

            MemoryStream stream = null;
            TandenV8.GetMessageResponseType GetMessageResponse = null;
            XmlSerializer deserializer = null;
            object test = null;
            TandenV8.PaymentSpecificationResponse3Type PaymentSpecificationResponse = null;
            DataSet paymentspecDS = null;

            // Guid.Empty means the caller has no request id, so the lookup uses the message id
            // instead. For example, (Guid.Empty, 42) fetches message 42, while a real Guid ignores
            // the integer.
            if (requestID == Guid.Empty)
            {
                paymentspecDS = fetcher.GetPaymentSpecificationByMessageID_V3(SeFKResponseMessageID);
            }
            else
            {
                paymentspecDS = fetcher.GetPaymentSpecificationByRequestID_V3(requestID);
            }

            // The schema is built here, before the loop, so that both helper methods can add rows
            // to tables whose column names and types already exist.
            DataSet paymentSpecificationResponseDataSet = new DataSet();
            paymentSpecificationResponseDataSet.Tables.Add(new DataTable("PaymentSpecificationResponse"));
            paymentSpecificationResponseDataSet.Tables.Add(new DataTable("ReimbursedClaim"));

            paymentSpecificationResponseDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", System.Type.GetType("System.Guid"));
            paymentSpecificationResponseDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID", System.Type.GetType("System.String"));
            paymentSpecificationResponseDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID", System.Type.GetType("System.String"));
            paymentSpecificationResponseDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount", System.Type.GetType("System.Decimal"));
            paymentSpecificationResponseDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("TotalMunicipalAmount", System.Type.GetType("System.Decimal"));
            paymentSpecificationResponseDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", System.Type.GetType("System.DateTime"));
            paymentSpecificationResponseDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", System.Type.GetType("System.DateTime"));
            paymentSpecificationResponseDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", System.Type.GetType("System.Guid"));
            paymentSpecificationResponseDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", System.Type.GetType("System.Int32"));

            paymentSpecificationResponseDataSet.Tables["ReimbursedClaim"].Columns.Add("RequestID", System.Type.GetType("System.Guid"));
            paymentSpecificationResponseDataSet.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", System.Type.GetType("System.Int32"));
            paymentSpecificationResponseDataSet.Tables["ReimbursedClaim"].Columns.Add("ClaimID", System.Type.GetType("System.String"));
            paymentSpecificationResponseDataSet.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", System.Type.GetType("System.String"));
            paymentSpecificationResponseDataSet.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", System.Type.GetType("System.Decimal"));
            paymentSpecificationResponseDataSet.Tables["ReimbursedClaim"].Columns.Add("MunicipalAmount", System.Type.GetType("System.Decimal"));
	        paymentSpecificationResponseDataSet.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity", System.Type.GetType("System.String"));
            paymentSpecificationResponseDataSet.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", System.Type.GetType("System.String"));

            // Each iteration deserializes one stored message and creates its own MemoryStream,
            // which is closed after that row has been processed.
            for (int k = 0; k < paymentspecDS.Tables["SeFKResponseMessage"].Rows.Count; k++)
            {
                DataRow row = paymentSpecificationResponseDataSet.Tables["PaymentSpecificationResponse"].NewRow();

                deserializer = new XmlSerializer(typeof(TandenV8.GetMessageResponseType));
                // The stored bytes are read as a binary-formatted object graph, not parsed as XML
                // text. BusinessLogicSerializationBinder decides which types the formatter
                // resolves.
                BinaryFormatter b = new BinaryFormatter();
                b.Binder = new BusinessLogicSerializationBinder();

                stream = new MemoryStream((byte[])paymentspecDS.Tables["SeFKResponseMessage"].Rows[k]["XMLMessage"]);
                test = b.Deserialize(stream);

                // The deserialized object is converted into the V8 response wrapper, and its Item
                // carries the concrete payload type checked below.
                GetMessageResponse = this.GetMessageResponseType_V8(test);

                // GetType() equality matches only the exact class, so a subclass of
                // PaymentSpecificationResponse2Type would take the else branch.
                if ( GetMessageResponse.Item.GetType() == typeof(TandenV8.PaymentSpecificationResponse2Type) ) {
                    
                    TandenV8.PaymentSpecificationResponse2Type PaymentSpecificationResponse2 =
                        (TandenV8.PaymentSpecificationResponse2Type)(Object)GetMessageResponse.Item;

                    AddPaymentResponseRow_V8_Response2Type(ref paymentSpecificationResponseDataSet, PaymentSpecificationResponse2, paymentspecDS.Tables["SeFKResponseMessage"].Rows[k]);
                }
                else
                {
                PaymentSpecificationResponse = ( TandenV8.PaymentSpecificationResponse3Type )( object ) GetMessageResponse.Item;

                AddPaymentResponseRow_V8(ref paymentSpecificationResponseDataSet, PaymentSpecificationResponse, paymentspecDS.Tables[ "SeFKResponseMessage" ].Rows[ k ] );
                }
                stream.Close();
                PaymentSpecificationResponse = null;
            }
            return paymentSpecificationResponseDataSet;
        }

        /// <summary>
        /// Clears the "treated" state linked to a response message and returns whether any claim
        /// reset was issued. The dental contract reset for faktID runs first and runs
        /// unconditionally. When the message lookup returns a SeFkPatientActor row, only the first
        /// row's stored message is decoded, and each reimbursed claim in it is reset by claim id.
        /// When that table is empty, the claim messages are reset by faktID instead, and the result
        /// is true.
        /// </summary>
        public bool ResetSeClaimMessageTreated_V8(int seFKResponseID, int faktID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
			TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
			bool isReset = false;
			
			MemoryStream stream = null;
			XmlSerializer deserializer = null;
            object test = null;
            TandenV8.PaymentSpecificationResponse3Type PaymentSpecificationResponse = null;
			DataSet patientDS = fetcher.GetSeFKResponseMessageByID_V3(seFKResponseID);
			
			// This runs before the stored message is inspected, so it takes effect even when the
			// method later returns false.
			modifier.ResetSeDentalContractTreated_V3(faktID);

			if (patientDS.Tables["SeFkPatientActor"].Rows.Count > 0)
			{
				deserializer = new XmlSerializer(typeof(TandenV8.GetMessageResponseType));
                BinaryFormatter b = new BinaryFormatter();
                b.Binder = new BusinessLogicSerializationBinder();

                stream = new MemoryStream((byte[])patientDS.Tables["SeFkPatientActor"].Rows[0]["XMLMessage"]);
                test = b.Deserialize(stream);

                object responseItem = GetMessageResponseType_V8(test).Item;

                // The Response2 and Response3 payloads both carry a reimbursedclaim array.
                // Response2 is handled inline here, and every other type is cast to Response3 and
                // handled by ResetPaymentSpecRow_V8.
                if (responseItem is TandenV8.PaymentSpecificationResponse2Type)
                {
                    TandenV8.PaymentSpecificationResponse2Type paymentSpecificationResponse2 = (TandenV8.PaymentSpecificationResponse2Type)responseItem;
                    // A null claim array issues no resets and leaves isReset false.
                    if (paymentSpecificationResponse2.reimbursedclaim != null)
                    {
                        for (int i = 0; i < paymentSpecificationResponse2.reimbursedclaim.Length; i++)
                        {
                            // The first argument is always an empty string here, and the claim id
                            // alone identifies the row to reset.
                            modifier.ResetSeClaimMessageTreated_V3("", paymentSpecificationResponse2.reimbursedclaim[i].claimid);
                            isReset = true;
                        }
                    }
                }
                else
                {
                    PaymentSpecificationResponse = (TandenV8.PaymentSpecificationResponse3Type)responseItem;

				    isReset = ResetPaymentSpecRow_V8(PaymentSpecificationResponse, ref modifier);
                }

				stream.Close();
				PaymentSpecificationResponse = null;
			}
			else
			{
				// With no patient-actor row there is no message to decode, so the reset falls back
				// to the faktID overload and counts as done.
				modifier.ResetSeClaimMessageTreated_V3(faktID);
				isReset = true;
			}
			return isReset;
		}

        /// <summary>
        /// Resets each reimbursed claim of a Response3 payload by claim id, passing an empty first
        /// argument. It returns true if at least one claim was processed, and false for a null or
        /// empty array. For example, three claims produce three calls and return true.
        /// </summary>
        private bool ResetPaymentSpecRow_V8(TandenV8.PaymentSpecificationResponse3Type response, ref TandenModifier modifier)
        {
			bool isReset = false;
            if (response.reimbursedclaim != null)
            {
                for (int i = 0; i < response.reimbursedclaim.Length; i++)
                {
                    string pId = "";
                    modifier.ResetSeClaimMessageTreated_V3(pId, response.reimbursedclaim[i].claimid);
					isReset = true;
                }
            }
			return isReset;
        }

        /// <summary>
        /// Builds a placeholder patient-check response with eligble set to false, no ATB and no
        /// subscription. The high-cost amount is zero, and all three high-cost dates are
        /// 1901-01-01. The birthdate is DateTime.MinValue, and the request id is the string form of
        /// Guid.Empty. Only organizationnumber is taken from the arguments.
        /// </summary>
        public TandenV8.CheckPatientResponse6Type GetEmptyPatientResponseType_V8(DateTime birthDate, string orgNo)
        {
            TandenV8.HighCostDetails2Type highCostDetails = new TandenV8.HighCostDetails2Type();
			TandenV8.CheckPatientResponse6Type TandenResponse = new TandenV8.CheckPatientResponse6Type();
			
			highCostDetails.amount = 0;
			highCostDetails.lasttreatmentdate = new DateTime(1901, 01, 01);
			highCostDetails.startdate = new DateTime(1901, 01, 01);
			highCostDetails.enddate = new DateTime(1901, 01, 01);
			
			TandenResponse.atb = null; 
			TandenResponse.birthdate = DateTime.MinValue;
			TandenResponse.eligble = false;
			TandenResponse.highcostdetails = highCostDetails;
			TandenResponse.organizationnumber = orgNo;
			Guid emptyGuid = Guid.Empty;
			TandenResponse.requestid = emptyGuid.ToString();
			TandenResponse.subscription = null;

            return TandenResponse;
        }

		/// <summary>
		/// Convenience overload that passes Guid.Empty as the request id to the two-argument
		/// version.
		/// </summary>
		public DataSet GetErrorResponse_V8(int businessID){
			return GetErrorResponse_V8(businessID, Guid.Empty);
		}

        /// <summary>
        /// Flattens the stored Error-type responses that GetUnhandeledMessagesByBusinessID_V3
        /// returns for the business into an ErrorResponse table, with one row per error element.
        /// For example, two messages holding 3 errors and 1 error yield 4 rows. Each row carries
        /// its message's requestid and the ReceivedTime of its source row.
        /// </summary>
        public DataSet GetErrorResponse_V8(int businessID, Guid requestID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;

            MemoryStream stream = null;
            XmlSerializer deserializer = null;
			object test = null;
			TandenV8.ErrorMessageType ErrorResponse = null;
			DataSet MessageDS = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Error, requestID);
			DataSet ErrorResponseDataSet = new DataSet();
			ErrorResponseDataSet.Tables.Add(new DataTable("ErrorResponse"));
			DataRow ErrorResponseRow = null;
			ErrorResponseDataSet.Tables["ErrorResponse"].Columns.Add("RequestID", System.Type.GetType("System.Guid"));
			ErrorResponseDataSet.Tables["ErrorResponse"].Columns.Add("ErrorCode", System.Type.GetType("System.String"));
			ErrorResponseDataSet.Tables["ErrorResponse"].Columns.Add("ErrorText", System.Type.GetType("System.String"));
			ErrorResponseDataSet.Tables["ErrorResponse"].Columns.Add("ErrorDetails", System.Type.GetType("System.String"));
            ErrorResponseDataSet.Tables["ErrorResponse"].Columns.Add("ReceivedTime", System.Type.GetType("System.DateTime"));

			for(int i = 0; i < MessageDS.Tables["SeFKResponseMessage"].Rows.Count; i++)
			{
				ErrorResponseRow = null;
                BinaryFormatter b = new BinaryFormatter();
                deserializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV8.GetMessageResponseType)); 

                b.Binder = new BusinessLogicSerializationBinder();
                
                stream = new MemoryStream((byte[])MessageDS.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                test = b.Deserialize(stream);
               

                
                 // The Item is cast straight to ErrorMessageType, so the fetch with
                 // FKResoponseType.Error is expected to return only error payloads. Any other Item
                 // type makes this cast throw.
                 ErrorResponse = (TandenV8.ErrorMessageType)(Object)GetMessageResponseType_V8(test).Item;
				stream.Close();

				// A message whose error array is null contributes no rows.
				if(ErrorResponse.error != null)
				{
					for(int t = 0; t < ErrorResponse.error.Length; t++)
					{
						ErrorResponseRow = ErrorResponseDataSet.Tables["ErrorResponse"].NewRow();
						// requestid is a string in the payload and must be a well-formed Guid, or
						// the constructor throws FormatException.
						ErrorResponseRow["RequestID"] = new Guid(ErrorResponse.requestid);
						ErrorResponseRow["ErrorCode"] = ErrorResponse.error[t].errorcode;
						// "Errortext" resolves to the ErrorText column, because DataTable column
						// lookup falls back to a case-insensitive match when there is no exact
						// one.
						ErrorResponseRow["Errortext"] = ErrorResponse.error[t].errortext;
						ErrorResponseRow["ErrorDetails"] = ErrorResponse.error[t].errordetails;
                        ErrorResponseRow["ReceivedTime"] = (DateTime)MessageDS.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];

						ErrorResponseDataSet.Tables["ErrorResponse"].Rows.Add(ErrorResponseRow);
					}
				}
			}
			return ErrorResponseDataSet;
		}

        /// <summary>
        /// Turns a typed ErrorResponseType into an OpusException whose ErrorTable gets one row per
        /// error. The message text is filled only when createErrorMessage is true, as each
        /// errortext followed by a newline; for example, errors "A" and "B" give "A\nB\n". A null
        /// error array returns an exception with an empty message and no rows.
        /// </summary>
        public OpusException GetOpusException_V8(TandenV8.ErrorResponseType errorResponse, bool createErrorMessage)
        {
            OpusException returnException = new OpusException("");
            DataRow errorRow = null;
            string errorMessage = "";

            if (errorResponse.error != null)
            {
                if (createErrorMessage == true)
                {
                    for (int errorIndex = 0; errorIndex < errorResponse.error.Length; errorIndex++)
                    {
                        errorMessage = errorMessage + errorResponse.error[errorIndex].errortext + "\n";
                    }
                }

                returnException = new OpusException(errorMessage);

                for (int errorIndex = 0; errorIndex < errorResponse.error.Length; errorIndex++)
                {
                    errorRow = returnException.ErrorTable.NewRow();
                    errorRow["ErrorCode"] = errorResponse.error[errorIndex].errorcode;
                    errorRow["Errortext"] = errorResponse.error[errorIndex].errortext;
                    errorRow["ErrorDetail"] = errorResponse.error[errorIndex].errordetails;
                    returnException.ErrorTable.Rows.Add(errorRow);
                }
            }
            return returnException;
        }

        /// <summary>
        /// Turns a SoapException into an OpusException tagged WebService/FKTVR2008. Its message is
        /// the SOAP message, a newline, and the detail element's inner text. Rows are filled from
        /// the fault detail's FK.TV.ErrorResponse element: each child named "error" becomes one
        /// ErrorTable row.
        /// </summary>
        public OpusException GetOpusException_V8(SoapException errorResponse, bool createErrorMessage)
        {
            OpusException returnException = new OpusException(errorResponse.Message + "\n" + errorResponse.Detail.InnerText, errorResponse);
			returnException.ExceptionType = OpusExceptionType.WebService;
			returnException.ExceptionSubType = OpusExceptionSubType.FKTVR2008;
			DataRow errorRow = null;
            XmlNode ErrorResponseList = null;
                        
            // The loop does not stop at the first match, so if several FK.TV.ErrorResponse
            // children exist, the last one is used. Only direct children of Detail are examined.
            for (int responseIndex = 0; responseIndex < errorResponse.Detail.ChildNodes.Count; responseIndex++)
			{
				if (errorResponse.Detail.ChildNodes[responseIndex].Name == "FK.TV.ErrorResponse")
				{
					ErrorResponseList = errorResponse.Detail.ChildNodes[responseIndex];
				}
			}

            if (ErrorResponseList != null)
			{
				for (int errorListIndex = 0; errorListIndex < ErrorResponseList.ChildNodes.Count; errorListIndex++)
				{
					if (ErrorResponseList.ChildNodes[errorListIndex].Name == ("error"))
					{
                        errorRow = returnException.ErrorTable.NewRow();
                        for (int errorIndex = 0; errorIndex < ErrorResponseList.ChildNodes[errorListIndex].ChildNodes.Count; errorIndex++)
                        {
                            // FirstChild is the element's text node, and the null check skips
                            // empty elements. A field with no matching child element stays unset
                            // in the row.
                            if (ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].Name == "error-code" && ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].FirstChild != null)
                            {
                                errorRow["ErrorCode"] = ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].FirstChild.Value;
                            }
                            if (ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].Name == "error-text" && ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].FirstChild != null)
                            {
                                errorRow["ErrorText"] = ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].FirstChild.Value;
                            }
                            if (ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].Name == "error-details" && ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].FirstChild != null)
                            {
                                errorRow["ErrorDetail"] = ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].FirstChild.Value;
                            }
                        }
						returnException.ErrorTable.Rows.Add(errorRow);
					}
				}
			}
			return returnException;
        }

        /// <summary>
        /// Returns the first error-code found under the last FK.TV.ErrorResponse element as an int,
        /// or 0. It returns on the first error-code element that has content, even when that code
        /// is not numeric. For example, "1234" gives 1234 and "X1" gives 0, with no later codes
        /// examined. When there is no error element or no error-code content, the result is 0.
        /// </summary>
        private int GetFirstErrorMessageCode_V8(SoapException errorResponse)
        {
            XmlNode ErrorResponseList = null;

            for (int responseIndex = 0; responseIndex < errorResponse.Detail.ChildNodes.Count; responseIndex++)
            {
                if (errorResponse.Detail.ChildNodes[responseIndex].Name == "FK.TV.ErrorResponse")
                {
                    ErrorResponseList = errorResponse.Detail.ChildNodes[responseIndex];
                }
            }

            if (ErrorResponseList != null)
            {
                for (int errorListIndex = 0; errorListIndex < ErrorResponseList.ChildNodes.Count; errorListIndex++)
                {
                    if (ErrorResponseList.ChildNodes[errorListIndex].Name == ("error"))
                    {
                        for (int errorIndex = 0; errorIndex < ErrorResponseList.ChildNodes[errorListIndex].ChildNodes.Count; errorIndex++)
                        {
                            if (ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].Name == "error-code" && ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].FirstChild != null)
                            {
                                // The Value of an element node is null, so a code whose first
                                // child is a nested element yields 0.
                                if (ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].FirstChild.Value == null)
                                {
                                    return 0;
                                }
                                else if (Functions.IsInteger(ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].FirstChild.Value))
                                {
                                    return Int32.Parse(ErrorResponseList.ChildNodes[errorListIndex].ChildNodes[errorIndex].FirstChild.Value);
                                }
                                else
                                {
                                    return 0;
                                }
                            }
                        }
                    }
                }
            }
            return 0;
        }

        
        /// <summary>
        /// Runs a patient check for each Patient row of the submit info loaded for the given actor
        /// ids. Identity type and foreign identity are fresh per row, starting as
        /// socialsecuritynumber and an empty ForeignIdentityType. GetPatientIdentity_V8 receives
        /// both by ref, and whatever it leaves in them is passed on to TandenCheckPatient_V8 with
        /// the returned identity string.
        /// </summary>
        public void CheckPatients_V8(List<int> actors, int businessID, string clinicID, string userSSN, string orgNo, bool alwaysCheck)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;

            DataSet actorsDS = fetcher.GetPatientFKSubmitInfo(actors);
            string actorIdentity;
            
            foreach (DataRow row in actorsDS.Tables["Patient"].Rows)
            {
				TandenV8.ItemChoiceType1 patientIdentityType = TandenV8.ItemChoiceType1.socialsecuritynumber;
				TandenV8.ForeignIdentityType foreignIdentity = new TandenV8.ForeignIdentityType();
                
				// ActorID is read through ToString and int.Parse, so the column must hold a
				// numeric value for every row.
				actorIdentity = GetPatientIdentity_V8(int.Parse(row["ActorID"].ToString()), ref patientIdentityType, ref foreignIdentity, 
					row["Country"].ToString(), row["DisplayedPersonalNo"].ToString(), row["EuCertificateNo"].ToString(), row["PassportNo"].ToString());
				
				TandenCheckPatient_V8( userSSN, businessID, clinicID, int.Parse(row["ActorID"].ToString()), actorIdentity
					, foreignIdentity, patientIdentityType, orgNo, alwaysCheck);
            }
        }

        #region [Update methods]

        /// <summary>
        /// Delegates directly to the V4 modifier method and lets any exception reach the caller.
        /// </summary>
        public void UpdateAfterChangedEndDateOfDentalCareContract_V8(Int32 actorID, Int32 seDentalCareContractId, DateTime endDate)
        {
            try
            {
                TandenModifier modifier = new TandenModifier();
                modifier.LoginInfo = LoginInfo;

                modifier.UpdateAfterChangedEndDateOfDentalCareContract_V4(actorID, seDentalCareContractId, endDate);
            }
            catch (Exception err)
            {
                throw err;
            }
        }

        #endregion
        #region [Get methods (fetch)]

        /// <summary>
        /// Each fetch method from here on creates its own fetcher with the facade's LoginInfo and
        /// delegates to one method. Any exception is swallowed and reported as null, so callers
        /// must treat null as a failed lookup rather than an empty result.
        /// </summary>
        public DataSet GetSeFKResponseMessageByID_V8(Int32 messageID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetSeFKResponseMessageByID_V3(messageID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSeFKPatientByActorID_V8(Int32 actorID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetSeFKPatientByActorID_V3(actorID);
            }
            catch (Exception)
            {

                return null;
            }
	    }

        public DataSet GetSeDentalCareContractByActorID_V8(Int32 actorID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetSeDentalCareContractByActorID_V3(actorID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSeFKATBByActorID_V8(Int32 actorID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetSeFKATBByActorID_V3(actorID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// The caller's DataSet is passed through together with the name of its patient table and
        /// key column, which the fetcher uses to select the actors.
        /// </summary>
        public DataSet GetSeFKPatientByActors_V8(DataSet ds, string PatientTableName, string patientPK)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetSeFKPatientByActors_V3(ds, PatientTableName, patientPK);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet CheckTVRRecord_V8(int seClaimMessageID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.CheckTVRRecord_V3(seClaimMessageID);
            }
            catch (Exception)
            {
                return null;
            }
        }
        
        public DataSet GetSeDentalCareContractByID_V8(int ID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetSeDentalCareContractByID_V3(ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// This lookup delegates to the fetcher's V4 method, keyed by contract id plus the message
        /// request Guid.
        /// </summary>
        public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V8(int seDentalCareContractId, Guid messageGuid )
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetSeDentalCareContractByIdAndMessageRequestId_V4(seDentalCareContractId, messageGuid);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSeDentalCareContractByBusiness_V8(int businessID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetSeDentalCareContractByBusiness_V3(businessID);
            }
            catch (Exception)
            {
                return null;
            }
	    }

        public DataSet CheckUniqueBusinessClinicID_V8(string clinicID, int businessID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.CheckUniqueBusinessClinicID_V3(clinicID, businessID);
            }
            catch (Exception)
            {
                return null;
            }
	    }

        public DataSet GetDentalConractInfoByID_V8(int fkActorID, List<string> ID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetDentalConractInfoByID_V3(fkActorID, ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetClaimInvoiceInfoByID_V8(int fkActorID, List<string> claims)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetClaimInvoiceInfoByID_V3(fkActorID, claims);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Unlike the DataSet getters, failure here is reported as -1 rather than null.
        /// </summary>
        public int GetFaktIDByFKResponseMessageID_V8(int SeFKResponseMessageID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetFaktIDByFKResponseMessageID_V3(SeFKResponseMessageID);
            }
            catch (Exception)
            {
                return -1;
            }
        }
        
        /// <summary>
        /// Failure returns an empty DataSet instead of null, so callers can read Tables without a
        /// null check.
        /// </summary>
        public DataSet GetDentalCareContractByPatientID_V8(int patientID, DentalCareContractCreationType type)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetSeDentalCareContractByPatientID_V3(patientID, type);
            }
            catch (Exception)
            {
                return new DataSet();
            }
        }

        /// <summary>
        /// Uses CertificateFetcher rather than TandenFetcher, and a general catch maps any failure
        /// to null.
        /// </summary>
        public DataSet GetCertificateList_V8()
        {
            try
            {
                CertificateFetcher Fetcher = new CertificateFetcher();
                Fetcher.LoginInfo = LoginInfo;

                return Fetcher.GetCertificateList();
            }
            catch
            {
                return null;
            }
        }

        #endregion

        #region [Help methods for TVR2008 WebService]

        /// <summary>
        /// Checks, in this order, that organisation number, user id, clinic id and dentist id are
        /// non-blank after trimming. It throws a Tanden-type OpusException for the first blank one,
        /// with the shared prefix plus a field-specific reason in parentheses. The method never
        /// returns false, and a null argument fails at Trim.
        /// </summary>
        private bool VerifyData_V8(string orgNr, string userID, string clinicID, string dentistID)
        {
            string errorMessage = "Ett fel har inträffat som gör att ingen information kan skickas till Försäkringskassan!\n";
			
			if (orgNr.Trim() == "")
            {
                throw new OpusException(errorMessage + "(Organisationsnummer måste anges i företagets registerkort)", OpusExceptionType.Tanden);
            }
            if (userID.Trim() == "")
            {
                throw new OpusException(errorMessage + "(Opusanvändare saknar personnummer)", OpusExceptionType.Tanden);
            }
            if (clinicID.Trim() == "")
            {
                throw new OpusException(errorMessage + "(Klinik ID måste anges för aktiv klinik)", OpusExceptionType.Tanden);
            }
            if (dentistID.Trim() == "")
            {
                throw new OpusException(errorMessage + "(Personnummer för aktiv behandlare måste anges)", OpusExceptionType.Tanden);
            }
            return true;
        }

        #endregion
        #region [Statistical visit methodes]
        /// <summary>
        /// Groups the patient's unhandled treatments for rid by calendar day, creates one
        /// statistical visit per distinct day, and links each treatment on that day to its visit.
        /// It returns the number of visits created. For example, two treatments on 3 March and one
        /// on 5 March create 2 visits and return 2. No treatments means no visits and 0.
        /// </summary>
        public int CreateStatisticalVisit_V8(int patinetID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
        {

            int count = 0;
            StatisticalFetcher fetcher = new StatisticalFetcher();
            DataTable treatments = fetcher.GetUnhandledTreatments(patinetID, rid);
            
            if (treatments.Rows.Count > 0)
            {
                
                var names = from row in treatments.AsEnumerable()
                            select new {
                            // BehDato is preferred and Dato is the fallback. Formatting to a short
                            // date and parsing back drops the time of day, so 09:00 and 15:30 on
                            // the same day give the same value.
                            date = row.IsNull("BehDato") ? DateTime.Parse(row.Field<DateTime>("Dato").ToShortDateString()):DateTime.Parse(row.Field<DateTime>("BehDato").ToShortDateString()),
                };

                // Distinct compares the anonymous type by its date value, so each calendar day
                // appears once.
                foreach (DateTime d in names.Distinct().Select(x => x.date).ToList())
                {
                    count += 1;
                    StatisticalModifier modifier = new StatisticalModifier();
                    // The id of the newly created visit is what the matching treatments are linked
                    // to below.
                    int dateId = modifier.CreateSeStatisticalVisit(patinetID, clinicID, teethCount, untreatedTeethCount,d, cause);

                    foreach (DataRow row in treatments.Rows)
                    {
                        // The date is derived again here as a short-date string with the same
                        // BehDato-then-Dato preference. A row with both values null gets an empty
                        // string, which never equals a day and stays unlinked.
                        string dato="";
                        if (row["BehDato"] != DBNull.Value)
                        {
                            dato = DateTime.Parse(row["BehDato"].ToString()).ToShortDateString();
                        }
                        else if (row["Dato"] != DBNull.Value)
                        {
                            dato = DateTime.Parse(row["Dato"].ToString()).ToShortDateString();
                        }
                        if (dato == d.ToShortDateString())
                        {
                            // Each treatment row is matched against every distinct day, so a row
                            // is linked only by the single day whose string equals its own.
                            modifier.UpdateSeStatisticalVisitTreatment(int.Parse(row["SeStatisticalVisitTreatmentsID"].ToString()), dateId);
                        }
                    }

                }

            }
            return count;
        }

        /// <summary>
        /// Looks up the patient's visit that has not been sent yet; the result is nullable and may
        /// be null. It then creates a treatment record under that visit id, passing the value on
        /// unchanged.
        /// </summary>
        public void CreateStatisticalVisitTreatment_V8(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
        {
            StatisticalFetcher fetcher = new StatisticalFetcher();
            Nullable<int> visitToSend = fetcher.GetUnSendStatisticalVisitByPatientAndDay(patientID);
            StatisticalModifier modifier = new StatisticalModifier();
            modifier.CreateSeStatisticalVisitTreatment(record_ID, visitToSend, diagnosisCode, treatmentCode, tooth, position);
        }
        #endregion

        #endregion [end region V8]

        #region V.2008.01

        /// <summary>
        /// The V4 methods from here on each create a TandenModifier with the facade's LoginInfo and
        /// delegate to the matching V3 call.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V4(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeFkPatientActorRecordMessage_V3(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// The caller owns sqlConn and sqlTransaction, which are passed by ref. Opening,
        /// committing, rolling back and closing are left to the caller, so several of these updates
        /// can share one transaction.
        /// </summary>
        public void UpdateSeClaimMessageActive_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeClaimMessageActive_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        public void UpdateSeClaimMessageTreated_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeClaimMessageTreated_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        public void UpdateSeContractMessageTreated_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeContractMessageTreated_V3(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// Maps to SaveSEClaimMessage_V3, and resetTreatments is forwarded as given.
        /// </summary>
        public void UpdateSeClaimMessage_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, Boolean resetTreatments)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }
        public void UpdateSeDentalcareContractMessage_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.SaveSeDentalcareContractMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        public void UpdateSeClaimMessageCorrection_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, Decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, Int16 correctionType, Boolean setTreated)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeClaimMessageCorrection_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }

        /// <summary>
        /// The boolean returned here is the modifier's own result, passed through unchanged.
        /// </summary>
        public bool DeletePaymentSpecificationByID_V4(int SeFkResponseMessageID)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            return modifier.DeletePaymentSpecificationByID_V3(SeFkResponseMessageID);
        }

        public bool DeleteDentalContractMesssageByID_V4(int SeDentalCareContractMessageID)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            return modifier.DeleteDentalContractMesssageByID_V3(SeDentalCareContractMessageID);
        }

        public bool SetPatient100ByJournalID_V4(List<Int32> ID)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            return modifier.SetPatient100ByJournalID_V3(ID);
        }

        public bool UpdateClaimIDBySeClaimMessageID_V4(int SeClaimMessageID, string newClaimID)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            return modifier.UpdateClaimIDBySeClaimMessageID_V3(SeClaimMessageID, newClaimID);
        }

        /// <summary>
        /// Declared virtual, so a derived facade can replace how handled response messages are
        /// saved within the caller's transaction.
        /// </summary>
        public virtual void SaveHandledFKResponseMessages_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.SaveHandledFKResponseMessages_V3(ref sqlConn, ref sqlTransaction, requestID);
        }

		/// <summary>
		/// Creates a start-treatment record inside a connection and transaction that this method
		/// owns. It commits only when the modifier returns a non-zero record id; a zero id rolls
		/// back with no signal to the caller, because the method returns void. Any exception rolls
		/// back and is rethrown, and the finally block always closes the connection.
		/// </summary>
		public void CreateSeTVR2008StartTreatmentRecord_V4(Int32 employeeLicenseID, Int32 businessLicenseID, Int32 customerID, Int32 userID, DateTime dtmStartTreatmentDate, string recordText, Int32 codeX)
		{
			SqlTransaction sqlTransaction;
			SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
			// The connection is opened and the transaction begun before the try, so a failure at
			// this point propagates without reaching the rollback.
			sqlConn.Open();
			sqlTransaction = sqlConn.BeginTransaction();

			try
			{
				RecordModifier modifier = new RecordModifier();
				modifier.LoginInfo = LoginInfo;

				Int32 recordID = modifier.CreateSeTVR2008StartTreatmentRecord(ref sqlConn, ref sqlTransaction, employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
				if (recordID != 0)
				{
					sqlTransaction.Commit();
				}
				else
				{
					sqlTransaction.Rollback();
				}
			}
			catch (Exception err)
			{
				sqlTransaction.Rollback();
				throw err;
			}
			finally
			{
				sqlConn.Close();
			}
		}

		/// <summary>
		/// Follows the same commit-on-non-zero-id, rollback-otherwise pattern as the
		/// start-treatment method, for a high-cost record that also carries reference date, state
		/// and amount.
		/// </summary>
		public void CreateSeTVR2008HighCostRecord_V4(Int32 employeeLicenseID, Int32 businessLicenseID, Int32 customerID, Int32 userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, Int32 codeX)
		{
			SqlTransaction sqlTransaction;
			SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
			sqlConn.Open();
			sqlTransaction = sqlConn.BeginTransaction();

			try
			{
				RecordModifier modifier = new RecordModifier();
				modifier.LoginInfo = LoginInfo;

				Int32 recordID = modifier.CreateSeTVR2008HighCostRecord(ref sqlConn, ref sqlTransaction, employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
				if (recordID != 0)
				{
					sqlTransaction.Commit();
				}
				else
				{
					sqlTransaction.Rollback();
				}
			}
			catch (Exception err)
			{
				// Rolling back before rethrowing keeps partial inserts from being committed, and
				// the finally block then closes the connection.
				sqlTransaction.Rollback();
				throw err;
			}
			finally
			{
				sqlConn.Close();
			}
		}

        #endregion
    }
}
