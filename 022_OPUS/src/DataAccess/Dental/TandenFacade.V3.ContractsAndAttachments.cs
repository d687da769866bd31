/*
 * Handles V3 traffic with the dental web service. It classifies fetched responses into result
 * codes, maps returned contract data onto UpdateDentalCareContractInfo_V3, uploads attachments,
 * fetches one queued message into the SeFKResponseMessage table, and submits or renews dental care
 * contracts. Outgoing requests get a client certificate from GetTandenCertificate_V3. Before
 * sending, organization and user numbers have hyphens, and for organizations spaces, removed. Both
 * contract methods follow the same order: build the request, call the service, and turn a null
 * result or an ErrorResponseType result into an OpusException via GetOpusException_V3. Only after
 * a successful call do they mark the contract submitted through SaveSubmittedDentalCareContract_V3
 * on a new SqlConnection. Exceptions raised during the request are rewrapped as OpusException
 * according to their exact type.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Net;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.General;
using OPUS.Main;
using System.IO;

namespace OPUS.DataAccess.Dental
{
    using Main = global::OPUS.Main; // Main.* here means OPUS.Main, not OPUS.DataAccess.Main
    public partial class TandenFacade:Base
    {
        /// <summary>
        /// Starts at OK and lowers it only for three item types: ErrorMessageType,
        /// ClaimResponseType and SubmitClaimResponse3Type. Every other item type, including
        /// SubmitClaimResponse2Type, yields OK.
        /// </summary>
        private OPUS.Main.FKResponseResultType GetSubmitClaimResponseType(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType response)
        {
            Main.FKResponseResultType submitClaimResult = Main.FKResponseResultType.OK;
            // GetType equality is an exact match, so a subclass of any of these response types
            // falls through to OK.
            if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ErrorMessageType))
            {
                OPUS.DataAccess.Dental.TandenV3.ErrorMessageType submitClaimErrorResponse = response.Item as OPUS.DataAccess.Dental.TandenV3.ErrorMessageType;
                // Only the first error's code is inspected, so error must contain at least one
                // entry. Code "002" maps to TechnicalError and any other code maps to NotOk.
                if (submitClaimErrorResponse.error[0].errorcode == "002")  // Teknisk spärr.
                    submitClaimResult = Main.FKResponseResultType.TechnicalError;
                else
                    submitClaimResult = Main.FKResponseResultType.NotOk;
            }
            else if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ClaimResponseType))
            {
                OPUS.DataAccess.Dental.TandenV3.ClaimResponseType submitClaimResponse = response.Item as OPUS.DataAccess.Dental.TandenV3.ClaimResponseType;
                // One or more failed reimbursements make the whole claim NotOk. The array must be
                // non-null for this check.
                if (submitClaimResponse.failedreimbursement.Length > 0)
                    submitClaimResult = Main.FKResponseResultType.NotOk;
            }
            else if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.SubmitClaimResponse3Type))
            {
                OPUS.DataAccess.Dental.TandenV3.SubmitClaimResponse3Type submitClaimResponse = response.Item as OPUS.DataAccess.Dental.TandenV3.SubmitClaimResponse3Type;
                // Status D maps to NotOk and M maps to ManualHandling; any other status keeps OK.
                if (submitClaimResponse.claimstatus == ClaimStatusType.D)
                    submitClaimResult = Main.FKResponseResultType.NotOk;
                else if (submitClaimResponse.claimstatus == ClaimStatusType.M)
                    submitClaimResult = Main.FKResponseResultType.ManualHandling;
            }
            return submitClaimResult;
        }

        /// <summary>
        /// Flattens a service subscription into the overload's arguments. A null subscription still
        /// calls it, with empty strings, price -1, today's date for start and end, and no
        /// diagnoses.
        /// </summary>
        public DataSet UpdateDentalCareContractInfo_V3(OPUS.DataAccess.Dental.TandenV3.SubscriptionShow2Type s, int patientActorID, string orgNo)
        {
            if (s != null)
            {
                List<string> diagnosis = new List<string>();

                // A null diagnosis array gives an empty list rather than null.
                if (s.diagnosis != null)
                {
                    for (int i = 0; i < s.diagnosis.Length; i++)
                        diagnosis.Add(s.diagnosis[i]);
                }

                // Without a care provider, price -1 is passed and s.price is never parsed.
                // Otherwise s.price must parse as a decimal, so "1500" gives 1500m while an empty
                // string throws FormatException.
                if (s.careproviderid == null)
                    return UpdateDentalCareContractInfo_V3(patientActorID, null, s.contractid, orgNo, -1, s.startdate, s.enddate, diagnosis);
                else
                    return UpdateDentalCareContractInfo_V3(patientActorID, s.careproviderid, s.contractid, orgNo, decimal.Parse(s.price), s.startdate, s.enddate, diagnosis);
            }
            else
            {
                return UpdateDentalCareContractInfo_V3(patientActorID, "", "", "", -1, System.DateTime.Today, System.DateTime.Today, new List<string>());
            }
        }

        /// <summary>
        /// Sends one attachment through the wrapper, with MTOM switched on and the given
        /// certificate added before the call. Exceptions are rethrown to the caller, so a non-null
        /// caller result is whatever FKTVSendAttachmentv2 returned.
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV3.ReceiptType FileSendAttachment_V3(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, System.Security.Cryptography.X509Certificates.X509Certificate2 cert)
        {

            OPUS.DataAccess.Dental.TandenV3.ReceiptType response = null;

            TandenServiceXmlWrapper_V3 ws = new TandenServiceXmlWrapper_V3(this.UrlEndpoint, WSDefaultTimeout);

            try
            {
                ws.RequireMtom = true;
                ws.ClientCertificates.Add(cert);

                OPUS.DataAccess.Dental.TandenV3.SendAttachmentRequest2Type attachmentType = new OPUS.DataAccess.Dental.TandenV3.SendAttachmentRequest2Type();
                OPUS.DataAccess.Dental.TandenV3.base64Binary c = new OPUS.DataAccess.Dental.TandenV3.base64Binary();
                c.contentType = contentType;
                c.Value = base64Content;

                attachmentType.requestid = requestId.ToString();
                attachmentType.content = c;
                attachmentType.filename = filename;
                attachmentType.clinicid = clinicId;
                attachmentType.endflag = endflag;
                attachmentType.userid = userId;
                attachmentType.externalid = externalId;
                // The hyphen is stripped; unlike the message and contract requests, spaces are
                // kept here.
                attachmentType.organizationnumber = orgNumber.Replace("-", "");
                // The transaction id is left-padded with zeros to ten characters, so "123" becomes
                // "0000000123". Longer strings pass unchanged, and a null id throws here.
                attachmentType.transactionid = transactionid.PadLeft(10, '0');

                response = ws.FKTVSendAttachmentv2(attachmentType);

            }
            catch (System.Web.Services.Protocols.SoapException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return response;
        }

        /// <summary>
        /// Collects all messages for a speceific Organization from FK and store them in a dataset
        /// </summary>
        /// <param name="businessID">Organized ID for the caller</param>
        /// <param name="organizationNo">OrganizationsNumber, converted to the right format</param>
        /// <param name="clinicID">The current clinic's ID</param>
        /// <param name="requestID">A reference to the message's ID found in the response</param>
        /// <returns>The result of the fetched message</returns>
        public virtual OPUS.Main.FKResponseResultType TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID, bool saveToDB)
        {
            DataSet dsMessage = new DataSet();

            // Uses the critical timeout, as the contract submissions do, and not the default
            // timeout the attachment upload uses.
            TandenService ws = new TandenService(this.UrlEndpoint, WSCriticalTimeout);

            GetMessageResponseType getMessageResponseType1 = null;
            DataRow erm;
            MemoryStream xmlMessageInMemory;

            TandenModifier fm = new TandenModifier();
            TandenFetcher ft = new TandenFetcher();
            fm.LoginInfo = LoginInfo;
            ft.LoginInfo = LoginInfo;

            GetMessageRequestType getMessageType = new GetMessageRequestType();

            // Certificate lookup happens before the try, so a failure there reaches the caller
            // directly.
            ws.ClientCertificates.Add(GetTandenCertificate_V3(businessID));

            // Default to OK, inverted event results causes handler.cs to show a messagebox
            OPUS.Main.FKResponseResultType response = OPUS.Main.FKResponseResultType.OK;

            try
            {
                // Each call gets a fresh request id; messagerequestid below carries the caller's
                // requestID, which identifies the message being fetched.
                getMessageType.requestid = System.Guid.NewGuid().ToString();
                getMessageType.productname = _productname;
                getMessageType.versionnumber = _productVersion;
                // Hyphens and then spaces are removed, so "12 3456-7890" is sent as "1234567890".
                getMessageType.organizationnumber = organizationNo.Replace("-", "");
                getMessageType.organizationnumber = getMessageType.organizationnumber.Replace(" ", "");
                getMessageType.clinicid = clinicID.Replace(" ", "");
                getMessageType.vendorname = _vendorname;
                getMessageType.userid = strUserSSN.Replace("-", "");
                getMessageType.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage.ToString();
                getMessageType.messagerequestid = requestID.ToString();

               // Just to get the table for storing response to the database
               dsMessage = ft.GetUnhandeledMessagesByBusinessID_V3(-1, Main.FKResoponseType.None).Clone(); 
               // The Clone call above keeps only the schema of the fetched set, so dsMessage
               // starts with an empty SeFKResponseMessage table ready for one new row.
               getMessageResponseType1 = ws.FKTVGetMessage(getMessageType);

               // An empty queue returns None and stores nothing.
               if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.QueueEmptyResponseType))
               {// Queue Empty - all the work is handled
                   response = OPUS.Main.FKResponseResultType.None;
               }
               else
               {
                   // The outer requestid is compared with the all-zero GUID string. When they are
                   // equal nothing is stored and OK is returned.
                   if ((getMessageResponseType1.requestid != System.Guid.Empty.ToString()))
                   {
                       if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ErrorResponseType))
                       {  // An error occured at request
                          XmlSerializer serializerErrorResponse = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV3.ErrorResponseType));
                       }
                       else
                       { //Should be the only other
                          XmlSerializer serializerGetMessageResponse = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType));
                       }

                       erm = dsMessage.Tables["SeFKResponseMessage"].NewRow();

                       //Store it in the database
                       xmlMessageInMemory = new MemoryStream();
                       // The whole response object graph is serialized with BinaryFormatter, and
                       // those bytes are what goes into the XMLMessage column. This requires every
                       // generated response type in the graph to be serializable.
                       BinaryFormatter binFormatter = new BinaryFormatter();
                       binFormatter.Serialize(xmlMessageInMemory, getMessageResponseType1);

                       // The inner item's requestid becomes the row key. An all-zero id gets a
                       // fresh GUID instead, and a string that is not a GUID throws
                       // FormatException.
                       if (getMessageResponseType1.Item.requestid != System.Guid.Empty.ToString())
                           erm["SeFKResponseMessageGUID"] = new Guid(getMessageResponseType1.Item.requestid);
                       else
                           erm["SeFKResponseMessageGUID"] = Guid.NewGuid();

                       erm["XMLMessage"] = xmlMessageInMemory.ToArray();
                       xmlMessageInMemory.Close();

                       // The type checks that follow are independent ifs on exact types. An item
                       // matching none of them leaves ResponseType unassigned in the stored row.
                       if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ClaimResponseType) || getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.SubmitClaimResponse3Type) || getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.SubmitClaimResponse2Type))
                       {
                           erm["ResponseType"] = (short)FKResoponseType.Claim;
                           // Only claim and error responses can change the returned result;
                           // every other stored type returns OK.
                           response = GetSubmitClaimResponseType(getMessageResponseType1);
                       }//We have a claim
                       if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimResponse3Type) || getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimResponse2Type))
                       {
                           erm["ResponseType"] = (short)FKResoponseType.PreAssessment; 
                       }//We have a pre-assessed claim
                       if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.SubscriptionDentalCareNotificationResponseType) || getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.SubscriptionDentalCareNotificationResponse3Type))
                       {
                           erm["ResponseType"] = (short)FKResoponseType.Subscription;
                       }//We have a login
                       if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type))
                       {
                           erm["ResponseType"] = (short)FKResoponseType.Payment;
                       }//We have a bitfile

                       // Error messages are stored as Error, and the result becomes TechnicalError
                       // for code "002" or NotOk for any other code.
                       if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ErrorMessageType))
                       {
                           erm["ResponseType"] = (short)FKResoponseType.Error;
                           response = GetSubmitClaimResponseType(getMessageResponseType1);
                       }//We have an error message which is not normal error message you get

                       if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.TestRoundTripResponseType))
                       {
                           erm["ResponseType"] = (short)FKResoponseType.TestRoundTrip;
                       }//We have a test round trip

                       if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ReverseClaimResponseType))
                       {
                           erm["ResponseType"] = (short)FKResoponseType.ReverseClaim;
                       }
                       if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ReverseClaimResponse2Type))
                       {
                           erm["ResponseType"] = (short)FKResoponseType.ReverseClaim2;
                       }
                       if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.SendAttachmentResponse2Type))
                       {
                           erm["ResponseType"] = (short)FKResoponseType.SendAttachmentResponse;
                       }
                       if (getMessageResponseType1.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.PreAssessmentSTBResponse3Type))
                       {
                           erm["ResponseType"] = (short)FKResoponseType.PreAssessmentSTB;
                       }

                       // Handled = 0 marks the stored message as not yet processed, with the local
                       // receive time as its timestamp.
                       erm["Business_ID"] = businessID;
                       erm["ReceivedTime"] = DateTime.Now;   //Timestamp
                       erm["Handled"] = 0;

                       dsMessage.Tables["SeFKResponseMessage"].Rows.Add(erm);                      

                       // The added row makes HasChanges true, so saveToDB alone decides whether
                       // SaveFKResponseMessage_V3 runs. When it is false, the row is built and
                       // discarded.
                       if (dsMessage.HasChanges() & saveToDB)
                       {
                           fm.SaveFKResponseMessage_V3(dsMessage);
                       }

                   }
               }//No messages for the caller
                // Returns None for an empty queue, a claim or error outcome from
                // GetSubmitClaimResponseType, or OK for every other case.
                return response;
            }
            catch (Exception ex)
            { // Some error
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    OpusException ope = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    OpusException ope = new OpusException("The data sent to FK, are not formatted correctly", OpusExceptionType.ServerGeneral, ex);
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    OpusException ope = (OpusException)ex;
                }
                else
                {
                    OpusException ope = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw ex;
            }
        }

        /// <summary>
        /// Starts the process on submitting a contract to Tanden
        /// </summary>
        /// <param name="contractRow">Teeth count, Contract diagnose, SSN</param>
        /// <param name="diagnosisList">The dental diagnoses list</param>
        /// <param name="strUserSSN">patient´s personal id number</param>
        /// <param name="businessID">Organization ID</param>
        public virtual Guid TandenSubmitDentalcareContract_V3(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Service-level failures are collected in ope and thrown after the catch block, so
            // they reach the caller exactly as built, without the type-based rewrapping below.
            OpusException ope = null;
            OPUS.DataAccess.Dental.TandenV3.ResponseType result = null;
            TandenModifier fm = new TandenModifier();

            try
            {
                string orgNo = Functions.NotDBNullString(contractRow["OrganizationNumber"]);
                string patientNo = strUserSSN;
                // NotDBNullInt is used here, while the request itself later reads ClinicID via
                // ToString.
                int clinicID = Functions.NotDBNullInt(contractRow["ClinicID"]);

                // When VerifyData_V3 rejects the values, Guid.Empty is returned without contacting
                // the service and without marking the contract.
                if (!VerifyData_V3(orgNo, patientNo, clinicID.ToString(), "193801033907")) // Fake organization number if tanden system is down..
                    return Guid.Empty;

                OPUS.DataAccess.Dental.TandenV3.SubscriptionDentalCareNotificationRequest3Type dentalcareContractType = new OPUS.DataAccess.Dental.TandenV3.SubscriptionDentalCareNotificationRequest3Type();
                OPUS.DataAccess.Dental.TandenV3.SubscriptionDefinition2Type dentalcareContract = new OPUS.DataAccess.Dental.TandenV3.SubscriptionDefinition2Type();
                OPUS.DataAccess.Dental.TandenV3.ATBUsageType atbUsage = new OPUS.DataAccess.Dental.TandenV3.ATBUsageType();
                TandenService ws = new TandenService(this.UrlEndpoint, WSCriticalTimeout);
                ws.ClientCertificates.Add(GetTandenCertificate_V3(businessID));

                // Adding land variables for patients who are temporary residence or who have chosen not to display the patient's personal number
                OPUS.DataAccess.Dental.TandenV3.ItemChoiceType8 itemChoiceType = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType8.socialsecuritynumber;
                // Resolves which identity to send and sets itemChoiceType by ref. The identity and
                // its element type are assigned together below, so they always describe the same
                // value.
                string patientIdentity = GetPatientIdentity_V3((int)contractRow["PatientActor_ID"], ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);

                // A missing RequestID also returns Guid.Empty, with nothing sent and nothing
                // saved.
                if (contractRow["RequestID"] == DBNull.Value)
                    return Guid.Empty;

                dentalcareContractType.requestid = contractRow["RequestID"].ToString(); 
                dentalcareContractType.productname = _productname;
                dentalcareContractType.versionnumber = _productVersion;
                dentalcareContractType.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                dentalcareContractType.organizationnumber = dentalcareContractType.organizationnumber.Replace(" ", "");
                dentalcareContractType.clinicid = contractRow["ClinicID"].ToString();
                dentalcareContractType.vendorname = _vendorname;
                dentalcareContractType.userid = strUserSSN.Replace("-", "");  //Denna hämtas från databasen (SeActor.SSN)
                dentalcareContractType.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV3.RequestTypeShsinvokedinterface.SubscriptionDentalCarev3.ToString();
                dentalcareContractType.Item = patientIdentity;
                dentalcareContractType.ItemElementName = itemChoiceType;
                dentalcareContractType.externalid = contractRow["SeDentalCareContractMessageID"].ToString();  // The contract ID on our system



                // The STB cause is sent only when it is a positive number; DBNull reads as 0 and
                // the field is omitted.
                if (Functions.NotDBNullInt(contractRow["STBCause"]) > 0)
                    dentalcareContractType.stbcause = contractRow["STBCause"].ToString();

                dentalcareContract.startdate = (DateTime)contractRow["StartDate"];
                dentalcareContract.enddate = (DateTime)contractRow["EndDate"];

                // ATB usage is attached only when ATBDemand is above zero. Decimal.ToInt32
                // truncates toward zero, so 2.7 is sent as "2" and 0.5 passes the check but is
                // sent as "0".
                if (Functions.NotDBNullDecimal(contractRow["ATBDemand"]) > 0)
                {
                    atbUsage.atbusagecount = Decimal.ToInt32(Functions.NotDBNullDecimal(contractRow["ATBDemand"])).ToString();
                    atbUsage.teethcount = contractRow["TeethCount"].ToString();
                    atbUsage.untreatedteethcount = contractRow["UntreatedTeethCount"].ToString();
                    dentalcareContractType.atbusage = atbUsage;
                }

                // Convert.ToInt32 rounds to the nearest integer with ties to even, so 1250.5
                // becomes "1250" and 1251.5 becomes "1252". A DBNull price, like DBNull dates
                // above, throws InvalidCastException.
                dentalcareContract.price = Convert.ToInt32((decimal)contractRow["ContractPrice"]).ToString();
                dentalcareContract.diagnosis = new string[diagnosisList.Count];
                for (int i = 0; i < diagnosisList.Count; i++)
                    dentalcareContract.diagnosis[i] = diagnosisList[i].ToString();

                dentalcareContractType.Item1 = dentalcareContract;

                result = ws.FKTVSubscriptionDentalCarev3(dentalcareContractType);

                // A null result or an ErrorResponseType result becomes an exception; any other
                // ResponseType counts as accepted.
                if (result == null)
                    ope = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (result.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ErrorResponseType))
                    ope = GetOpusException_V3((OPUS.DataAccess.Dental.TandenV3.ErrorResponseType)result, true);

            }
            catch (Exception ex) 
            {
                // Maps failures by exact type. WebException gets a network message, SoapException
                // uses its Detail text when present, OpusException passes through unchanged, and
                // anything else is wrapped with its own message.
                OpusException ope3 = null;
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    ope3 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException se = (System.Web.Services.Protocols.SoapException)ex;
                    ope3 = new OpusException(se.Detail != null ? se.Detail.InnerText : se.Message, OpusExceptionType.ServerGeneral, se);
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                   ope3 = (OpusException)ex;
                }
                else
                {
                    ope3 = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw ope3;
            }

            if (ope != null)
                throw ope;

            SqlConnection t_conn = null;
            try
            {
                // The contract is marked as submitted only after the service accepted it; the
                // connection is passed by ref and closed once the try ends.
                t_conn = new SqlConnection(LoginInfo.ConnectionString);
                t_conn.Open();
                fm.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref t_conn);
                // The returned Guid is parsed from the service result's requestid and throws
                // FormatException if that is not a GUID string.
                return new Guid(result.requestid);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                // Closing in finally releases the connection even when saving or parsing the
                // requestid fails.
                if (t_conn != null)
                    t_conn.Close();
            }
        }

        /// <summary>
        /// Starts the process on renewing the patient´s dentalcare contract
        /// </summary>
        /// <param name="strUserSSN">For logs</param>
        /// <returns></returns>
        public virtual Guid TandenUpdateSubscription_V3(string strUserSSN, int businessID, string organizationNo, ref DataSet ds,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Renews using only the first row of SEDentalCareContract. The request sends the
            // existing contract id rather than dates, price and diagnoses.
            OpusException ope = null;
            OPUS.DataAccess.Dental.TandenV3.ResponseType result = null;
            TandenModifier fm = new TandenModifier();
            OPUS.DataAccess.Dental.TandenV3.SubscriptionPayment2Type subscription = null;

            try
            {
                // An empty table returns Guid.Empty without a call. A missing table throws inside
                // the try and is rewrapped as ServerGeneral.
                if (ds.Tables["SEDentalCareContract"].Rows.Count < 1) return Guid.Empty;

                OPUS.DataAccess.Dental.TandenV3.SubscriptionDentalCareNotificationRequest3Type dentalcareContractType = new OPUS.DataAccess.Dental.TandenV3.SubscriptionDentalCareNotificationRequest3Type();
                subscription = new OPUS.DataAccess.Dental.TandenV3.SubscriptionPayment2Type();
                
                OPUS.DataAccess.Dental.TandenV3.TandenService ws = new OPUS.DataAccess.Dental.TandenV3.TandenService(this.UrlEndpoint, WSCriticalTimeout);
                OPUS.DataAccess.Dental.TandenV3.ATBUsageType atbusage = new OPUS.DataAccess.Dental.TandenV3.ATBUsageType();

                ws.ClientCertificates.Add(GetTandenCertificate_V3(businessID));

                // Adding land variables for patients who are temporary residence or who have chosen not to display the patient's personal number
                OPUS.DataAccess.Dental.TandenV3.ItemChoiceType8 itemChoiceType = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType8.socialsecuritynumber;
                
                string patientregNo = "";

                DataRow drContract = null;
                drContract = ds.Tables["SEDentalCareContract"].Rows[0];
                patientregNo = GetPatientIdentity_V3((int)drContract["PatientActor_ID"], ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);

                dentalcareContractType.requestid = drContract["RequestID"].ToString();
                dentalcareContractType.productname = _productname;
                dentalcareContractType.versionnumber = _productVersion;
                dentalcareContractType.organizationnumber = organizationNo.Replace("-", "");
                dentalcareContractType.organizationnumber = dentalcareContractType.organizationnumber.Replace(" ", "");
                // DataRow column lookup by name falls back to a case-insensitive match, which lets
                // "CliniCID" resolve.
                dentalcareContractType.clinicid = drContract["CliniCID"].ToString();
                dentalcareContractType.vendorname = _vendorname;
                dentalcareContractType.userid = strUserSSN.Replace("-", "");  //Denna hämtas från databasen (SeActor.SSN)
                dentalcareContractType.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV3.RequestTypeShsinvokedinterface.SubscriptionDentalCarev3.ToString();
                dentalcareContractType.Item = patientregNo;
                dentalcareContractType.ItemElementName = itemChoiceType;

                // The payload is a SubscriptionPayment2Type carrying only the contract id, unlike
                // the SubscriptionDefinition2Type used when submitting.
                subscription.contractid = drContract["DentalcareContractID"].ToString();
                dentalcareContractType.Item1 = subscription;

                dentalcareContractType.externalid = drContract["SeDentalCareContractMessageID"].ToString();  // The contract ID on our system

                // A DBNull ATBDemand reads as 0 and omits ATB usage. Fractions are truncated, so
                // 3.9 becomes 3.
                int atbusagecount = Decimal.ToInt32(Functions.NotDBNullDecimal(drContract["ATBDemand"]));

                if (atbusagecount > 0)
                {
                    atbusage.atbusagecount = atbusagecount.ToString();
                    atbusage.teethcount = drContract["TeethCount"].ToString();
                    atbusage.untreatedteethcount = drContract["UntreatedTeethCount"].ToString();
                    dentalcareContractType.atbusage = atbusage;
                }
                // Unlike submission, the STB cause is sent whenever both STBAmount and STBCause
                // are non-null, whatever their values.
                if (drContract["STBAmount"] != DBNull.Value && drContract["STBCause"] != DBNull.Value)
                    dentalcareContractType.stbcause = drContract["STBCause"].ToString();

                result = ws.FKTVSubscriptionDentalCarev3(dentalcareContractType);

                // Same outcome handling as submission: null and error responses are thrown after
                // the catch, and any other result counts as accepted.
                if (result == null)
                    ope = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (result.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ErrorResponseType))
                    ope = GetOpusException_V3((OPUS.DataAccess.Dental.TandenV3.ErrorResponseType)result, true);

            }
            catch (Exception ex)
            {
                OpusException ope3 = null;
                // Same type-based rewrapping as in TandenSubmitDentalcareContract_V3.
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    ope3 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException se = (System.Web.Services.Protocols.SoapException)ex;
                    ope3 = new OpusException(se.Detail != null ? se.Detail.InnerText : se.Message, OpusExceptionType.ServerGeneral, se);
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    ope3 = (OpusException)ex;
                }
                else
                {
                    ope3 = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw ope3;
            }           
 
            if (ope != null)
                throw ope;

            try
            {
                // Marks the same first row as submitted, then returns the service's requestid
                // parsed as a Guid. The ds reference passed by ref is not reassigned.
                DataRow dr = ds.Tables["SEDentalCareContract"].Rows[0];
                SqlConnection t_conn = new SqlConnection(LoginInfo.ConnectionString);
                t_conn.Open();
                fm.SaveSubmittedDentalCareContract_V3(dr["SeDentalCareContractID"].ToString(), dr["SeDentalCareContractMessageID"].ToString(), ref t_conn);
                t_conn.Close(); 
                return new Guid(result.requestid);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
