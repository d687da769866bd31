using System;
using System.IO;
using System.Collections.Generic;

//Added Directives
using System.Xml;
using System.Xml.Serialization;
using System.Security.Cryptography.X509Certificates;
using System.Data;
using System.Data.SqlClient;
using System.Runtime.Serialization.Formatters.Binary;

using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// This class represents all the queries against Jeeves/Tanden
    /// Xml-Soap TVNET services.
    /// </summary>
    public partial class TandenFacade : Base
    {

        /// <summary>
        /// Rounds trip test to Tanden. Verifies data and throws exception on error. 
        /// </summary>
        /// <param name="strUserSSN">User sending the message</param>
        /// <param name="businessID"></param>
        /// <param name="organizationNo">Organisationsnumret som framgår av överenskommelsen</param>
        /// <param name="clinicID">Klinikens unika identifikation som klinikören angett</param>
        /// <param name="dentistID"></param>
        /// <returns></returns>
        public Guid TandenTestRoundTrip_V5(string strUserSSN, Int32 businessID, string organizationNo, string clinicID,
            String dentistID)
        {
            ResponseType response = null;

            if (!VerifyData_V5(organizationNo, strUserSSN, clinicID, dentistID))
            {
                return Guid.Empty;
            }

            try
            {
                // Skapa informationen för anropet
                var requestData = new TestRoundTripRequestType();

                // Anropa Jeeves webservice
                var tv = new TandenService(UrlEndpoint, WSDefaultTimeout);

                ///- Certifikat för SSL -
                tv.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                requestData.requestid = Guid.NewGuid().ToString();
                requestData.productname = _productname; 
                requestData.versionnumber = _productVersion; 
                requestData.organizationnumber = organizationNo.Replace("-", "");
                requestData.organizationnumber = requestData.organizationnumber.Replace(" ", "");
                requestData.clinicid = clinicID; 
                requestData.vendorname = _vendorname; 
                requestData.userid = strUserSSN.Replace("-", "");
                requestData.shsinvokedinterface = RequestTypeShsinvokedinterface.TestRoundTrip.ToString();

                // Anropa web-servicen
                response = tv.FKTVTestRoundTrip(requestData);//Trac #5035
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }

            // Hantera svar
            if (response == null)
            {
                throw new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
            }
            if (response.GetType() == typeof(ErrorResponseType)) 
            {
                throw GetOpusException_V5((ErrorResponseType)response, true);
            }
            // Returnera resultat som en GUID
            return new Guid(response.requestid);

        }

        /// <summary>
        /// Returns all response messages that are Test Roundtrip messages from the queue filtered by business ID
        /// </summary>
        /// <param name="businessID"></param>
        /// <returns></returns>
        public DataSet GetTestRoundTripResponse_V5(int businessID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;

            MemoryStream xmlStream = null;
            object binaryMessage = null;
            TestRoundTripResponseType response = null;

            //Get All the unhandeled messages of the appropriate type from the queue for this business ID
            DataSet MessageQueue = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.TestRoundTrip);
            //New dataset to output
            DataSet RequestIDTable = new DataSet();
            //New table for the dataset to combine request ID and time of received message into
            RequestIDTable.Tables.Add(new DataTable("TestRoundTripResponse"));

            DataRow RequestIDRow = null;

            //Add columns to new table
            RequestIDTable.Tables["TestRoundTripResponse"].Columns.Add("RequestID", typeof(Guid));
            RequestIDTable.Tables["TestRoundTripResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            //loop all rows in the message queue
            for (int rownum = 0; rownum < MessageQueue.Tables["SeFKResponseMessage"].Rows.Count; rownum++)
            {
                //Make sure there is a new row for each row of the queue
                RequestIDRow = RequestIDTable.Tables["TestRoundTripResponse"].NewRow();
                //Create serializers
                XmlSerializer xmlSerializer = new XmlSerializer(typeof(ResponseType));
                BinaryFormatter binaryFormatter = new BinaryFormatter();
                binaryFormatter.Binder = new BusinessLogicSerializationBinder();
                //Stream to be used to deserialize the xml message
                xmlStream = new MemoryStream((byte[])MessageQueue.Tables["SeFKResponseMessage"].Rows[rownum]["XMLMessage"]);
                //deserialize to GetMessageResponseType
                binaryMessage = binaryFormatter.Deserialize(xmlStream);
                response = (TestRoundTripResponseType)GetMessageResponseType_V5(binaryMessage).Item;
                xmlStream.Close();
                //Add cell to dataset for these three
                RequestIDRow["RequestID"] = new Guid(response.requestid);
                RequestIDRow["ReceivedTime"] = (DateTime)MessageQueue.Tables["SeFKResponseMessage"].Rows[rownum]["ReceivedTime"];
                //save this new row in our new table
                RequestIDTable.Tables["TestRoundTripResponse"].Rows.Add(RequestIDRow);
            }
            
            return RequestIDTable;
        }






        /// <summary>
        /// Returns and FKResponseResultType object representing the submitClaimResponse3 business rule
        /// </summary>
        /// <param name="response"></param>
        /// <returns></returns>
        private OPUS.Main.FKResponseResultType GetSubmitClaimResponseType(GetMessageResponseType response)
        {
            OPUS.Main.FKResponseResultType retval = OPUS.Main.FKResponseResultType.OK;

            if (response.Item.GetType().Equals(typeof(ErrorMessageType)))
            {
                
                if (((ErrorMessageType)response.Item).error[0].errorcode == "002")
                {
                    retval = OPUS.Main.FKResponseResultType.TechnicalError;
                }
                else
                {
                    retval = OPUS.Main.FKResponseResultType.NotOk;
                }
            }
            else if (response.Item.GetType() == (typeof(ClaimResponseType)))
            {
                ClaimResponseType resp = (ClaimResponseType)response.Item;

                if (resp.failedreimbursement.Length != 0)
                {
                    retval = OPUS.Main.FKResponseResultType.NotOk;
                }
            }
            else if (response.Item.GetType() == (typeof(SubmitClaimResponse3Type)))
            {
                SubmitClaimResponse3Type sd_response = (SubmitClaimResponse3Type)response.Item;

                if (sd_response.claimstatus == ClaimStatusType.D)
                {
                    retval = OPUS.Main.FKResponseResultType.NotOk;
                }
                else if (sd_response.claimstatus == ClaimStatusType.M)
                {
                    retval = OPUS.Main.FKResponseResultType.ManualHandling;
                }
            }
            else if (response.Item.GetType() == (typeof(SubmitClaimResponse4Type)))
            {
                SubmitClaimResponse4Type sd_response = (SubmitClaimResponse4Type)response.Item;

                if (sd_response.claimstatus == ClaimStatusType.D)
                {
                    retval = OPUS.Main.FKResponseResultType.NotOk;
                }
                else if (sd_response.claimstatus == ClaimStatusType.M)
                {
                    retval = OPUS.Main.FKResponseResultType.ManualHandling;
                }
            }
            return retval;
        }


        /// <summary>
        /// Sends the message to Tanden for creating/updating a new DentalCareContract
        /// </summary>
        /// <param name="contractRow"></param>
        /// <param name="strUserSSN"></param>
        /// <param name="businessID"></param>
        /// <param name="country">Patient country code</param>
        /// <param name="displayedPersonalNo">Patient personalno</param>
        /// <returns>Guid</returns>
        public Guid TandenSubmitDentalcareContract_V5(DataRow contractRow, List<string> diagnosisList, string strUserSSN, Int32 businessID,
                                                      string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OpusException exception = null;
            ResponseType response = null;

            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;

            try
            {
                //Verify data nullability
                string organizationNo = Functions.NotDBNullString(contractRow["OrganizationNumber"]);
                string organizationContactSSN = strUserSSN;

                int clinicID = Functions.NotDBNullInt(contractRow["ClinicID"]);
                if (!VerifyData_V5(organizationNo, organizationContactSSN, clinicID.ToString(), "190001010016"))
                {
                    return Guid.Empty;
                }

                SubscriptionDentalCareNotificationRequest4Type requestData = new SubscriptionDentalCareNotificationRequest4Type();
                //temp IU 5 - TU-1840
                SubscriptionDefinition2Type subscriptionDefinition = new SubscriptionDefinition2Type();
                ATBUsageType2 atbusage = new ATBUsageType2();
                TandenService tanden = new TandenService(UrlEndpoint, WSCriticalTimeout);

                //- Set SSL-
                tanden.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                ItemChoiceType4 itemElementName = ItemChoiceType4.socialsecuritynumber;//Default value

                string identityInformation = GetPatientIdentity_V5((int)contractRow["PatientActor_ID"], ref itemElementName, 
                                                                   country, displayedPersonalNo, euCertificate, passportNo);
                
                // Add the request variables to our serializable struct
                if (contractRow["RequestID"] == DBNull.Value)
                {
                    return Guid.Empty;
                }

                requestData.requestid = contractRow["RequestID"].ToString();
                requestData.productname = _productname; 
                requestData.versionnumber = _productVersion; 
                requestData.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                requestData.organizationnumber = requestData.organizationnumber.Replace(" ", "");
                requestData.clinicid = contractRow["ClinicID"].ToString();
                requestData.vendorname = _vendorname; 
                requestData.userid = strUserSSN.Replace("-", "");
                requestData.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev4.ToString();
                requestData.Item = identityInformation;
                requestData.ItemElementName = itemElementName;
                requestData.externalid = contractRow["SeDentalCareContractMessageID"].ToString();

                if (Functions.NotDBNullInt(contractRow["STBCause"]) > 0)
                {
                    requestData.stbcause = contractRow["STBCause"].ToString();
                }
                
                subscriptionDefinition.startdate = (DateTime)contractRow["StartDate"];
                subscriptionDefinition.enddate = (DateTime)contractRow["EndDate"];

                if (Functions.NotDBNullDecimal(contractRow["ATBDemand"]) > 0)
                {
                    Int32 atb = decimal.ToInt32(Functions.NotDBNullDecimal(contractRow["ATBDemand"]));
                    atbusage.atbnumber = atb.ToString(); 
                    atbusage.teethcount = contractRow["TeethCount"].ToString();
                    atbusage.untreatedteethcount = contractRow["UntreatedTeethCount"].ToString();

                    requestData.atbusage = atbusage;
                }
                //Trac #2155 - correct currency error
                subscriptionDefinition.price = Convert.ToInt32((decimal)contractRow["ContractPrice"]).ToString(); 


                subscriptionDefinition.diagnosis = new string[diagnosisList.Count];

                for (int selRows = 0; selRows < diagnosisList.Count; selRows++)
                {
                    subscriptionDefinition.diagnosis[selRows] = diagnosisList[selRows].ToString();
                }

                requestData.Item1 = subscriptionDefinition;

                // Send the message
                response = tanden.FKTVSubscriptionDentalCarev4(requestData);

                if (response == null)
                {
                    exception = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType)) // If it is a Tanden error message
                {
                    exception = GetOpusException_V5((ErrorResponseType)response, true);
                }
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }

            if (exception != null)
            {
                throw exception;
            }

            SqlConnection cn = null;
            try
            {
                cn = new SqlConnection(LoginInfo.ConnectionString);
                cn.Open();
                modifier.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref cn);
                return new Guid(response.requestid);
            }
            catch (Exception e)
            {
                throw e;
            }
            finally
            {
                if (cn != null)
                    cn.Close();
            }

        }

        /// <summary>
        /// Sends the message to Tanden for modify an existing DentalCareContract
        /// </summary>
        /// <param name="contractRow"></param>
        /// <param name="strUserSSN"></param>
        /// <param name="businessID"></param>
        /// <param name="country">Patient country code</param>
        /// <param name="displayedPersonalNo">Patient personalno</param>
        /// <returns>Guid</returns>
        public Guid TandenModifyDentalCareContract_V5(DataRow contractRow, string strUserSSN, Int32 businessID, 
                                                      string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OpusException exception = null;
            ResponseType response = null;

            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;

            try
            {
                //Verify data nullability
                string organizationNo = Functions.NotDBNullString(contractRow["OrganizationNumber"]);
                string organizationContactSSN = strUserSSN;

                int clinicID = Functions.NotDBNullInt(contractRow["ClinicID"]);
                if (!VerifyData_V5(organizationNo, organizationContactSSN, clinicID.ToString(), "190001010016"))
                {
                    return Guid.Empty;
                }

                bool? CancelContract = null;//No value as default
                DateTime? ChangedEndDate = null;//No value as default
                
                //Only one field of these two can have value
                if(contractRow["CancelContract"] != DBNull.Value)
                    CancelContract = (bool)contractRow["CancelContract"];
                else if(contractRow["ChangedEndDate"] != DBNull.Value)
                    ChangedEndDate = (DateTime)contractRow["ChangedEndDate"];

                if(!CancelContract.HasValue && !ChangedEndDate.HasValue)
                {
                    return Guid.Empty;
                }

                SubscriptionDentalCareNotificationRequest4Type requestData = new SubscriptionDentalCareNotificationRequest4Type();
                SubscriptionDefinition4Type subscriptionDefinition = new SubscriptionDefinition4Type();

                TandenService tanden = new TandenService(UrlEndpoint, WSCriticalTimeout);

                ///- Certifikat för SSL -
                tanden.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                ItemChoiceType4 itemElementName = ItemChoiceType4.socialsecuritynumber;//Default value

                string identityInformation = GetPatientIdentity_V5((int)contractRow["PatientActor_ID"], ref itemElementName, 
                                                                   country, displayedPersonalNo, euCertificate, passportNo);
                
                // Add the request variables to our serializable struct
                if (contractRow["RequestID"] == DBNull.Value)
                {
                    return Guid.Empty;
                }

                requestData.requestid = contractRow["RequestID"].ToString();
                requestData.productname = _productname; 
                requestData.versionnumber = _productVersion; 
                requestData.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                requestData.organizationnumber = requestData.organizationnumber.Replace(" ", "");
                requestData.clinicid = contractRow["ClinicID"].ToString();
                requestData.vendorname = _vendorname; 
                requestData.userid = strUserSSN.Replace("-", "");
                requestData.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev4.ToString();
                requestData.Item = identityInformation;
                requestData.ItemElementName = itemElementName;
                requestData.externalid = contractRow["SeDentalCareContractMessageID"].ToString();

                subscriptionDefinition.contractid = contractRow["DentalCareContractID"].ToString();

                if (CancelContract.HasValue)
                    subscriptionDefinition.Item = CancelContract;
                else
                    subscriptionDefinition.Item = ChangedEndDate;

                requestData.Item1 = subscriptionDefinition;

                // Send the message
                response = tanden.FKTVSubscriptionDentalCarev4(requestData);//Trac #5035
                if (response == null)
                {
                    exception = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType)) // If it is a Tanden error message
                {
                    exception = GetOpusException_V5((ErrorResponseType)response, true);
                }
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }

            if (exception != null)
            {
                throw exception;
            }

            SqlConnection cn = null;
            try
            {
                cn = new SqlConnection(LoginInfo.ConnectionString);
                cn.Open();
                modifier.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref cn);
                return new Guid(response.requestid);
            }
            catch (Exception e)
            {
                throw e;
            }
            finally
            {
                if (cn != null)
                    cn.Close();
            }

        }

        /// <summary>
        /// Method that calls Tandens service for getting the message with the given request ID from the queue.
        /// It builds a response object depending on what type of message we are expecting. 
        /// The object is serialized with binary serialization and, if saveToDB is set, stored in a DB table that can be handled
        /// therafter by stored procedures. Returns the result type of the received message.
        /// </summary>
        /// <param name="strUserSSN"></param>
        /// <param name="businessID"></param>
        /// <param name="organizationNo"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public FKResponseResultType TandenGetMessage_V5(string strUserSSN, Int32 businessID, string organizationNo, 
                                                        string clinicID, Guid requestID, bool saveToDB)
        {
            try
            {
                // Skapa informationen för anropet
                var requestData = new GetMessageRequestType();

                //temp TU-1840
                TandenService tv = new TandenService(UrlEndpoint, WSCriticalTimeout);
                //temporary IU 5 TU-1840
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;

                TandenModifier modifier = new TandenModifier();
                modifier.LoginInfo = LoginInfo;

                GetMessageResponseType gmResponse = null;

                //Get new row to dataset
                DataRow drMessages = null;

                ///- Certifikat för SSL -
                tv.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                FKResponseResultType retval = FKResponseResultType.OK;

                requestData.requestid = Guid.NewGuid().ToString();
                requestData.productname = _productname; 
                requestData.versionnumber = _productVersion; 
                requestData.organizationnumber = organizationNo.Replace("-", "");
                requestData.organizationnumber = requestData.organizationnumber.Replace(" ", "");
                requestData.clinicid = clinicID.Replace(" ", "");
                requestData.vendorname = _vendorname; 
                requestData.userid = strUserSSN.Replace("-", "");
                requestData.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage.ToString(); 
                requestData.messagerequestid = requestID.ToString();

                //Get the table structure to store the message in
                DataSet loadedMessages = fetcher.GetUnhandeledMessagesByBusinessID_V3(-1,FKResoponseType.None);
                DataSet SeFKMessageQueue = loadedMessages.Clone();

                MemoryStream xmlStream = null;

                // Anropa web-servicen
                gmResponse = tv.FKTVGetMessage(requestData);//Trac #5035

                if (gmResponse.Item.GetType().Equals(typeof(QueueEmptyResponseType)))
                {
                    retval = FKResponseResultType.None;
                }
                else
                {
                    if (!(gmResponse.requestid == Guid.Empty.ToString()))
                    {
                        XmlSerializer xmlSerializer = null;

                        if (gmResponse.Item.GetType().Equals(typeof(ErrorResponseType)))
                        {
                            xmlSerializer = new XmlSerializer(typeof(ErrorResponseType));
                        }
                        else
                        {
                            xmlSerializer = new XmlSerializer(typeof(GetMessageResponseType));
                        }

                        //Gives new row for each message retrieved
                        drMessages = SeFKMessageQueue.Tables["SeFKResponseMessage"].NewRow();

                        xmlStream = new MemoryStream();
                        BinaryFormatter binFormatter = new BinaryFormatter();
                        binFormatter.Serialize(xmlStream, gmResponse);

                        // Also set the unique guid to the row
                        if (gmResponse.Item.requestid != Guid.Empty.ToString()) //Trac #2159
                        {
                            drMessages["SeFKResponseMessageGUID"] = new Guid(gmResponse.Item.requestid);
                        }
                        else
                        {
                            drMessages["SeFKResponseMessageGUID"] = Guid.NewGuid();
                        }
                        drMessages["XMLMessage"] = xmlStream.ToArray();
                        xmlStream.Close();

                        //Set all different type of messages
                        if (gmResponse.Item.GetType().Equals(typeof(ClaimResponseType)) ||
                            gmResponse.Item.GetType().Equals(typeof(SubmitClaimResponse3Type)) ||
                            gmResponse.Item.GetType().Equals(typeof(SubmitClaimResponse4Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.SubmitClaim;
                            retval = GetSubmitClaimResponseType(gmResponse);
                        }

                        if (gmResponse.Item.GetType().Equals(typeof(PreAssessmentClaimResponse3Type)) ||
                            gmResponse.Item.GetType().Equals(typeof(PreAssessmentClaimResponse4Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.PreAssesmentClaim;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(SubscriptionDentalCareNotificationResponse4Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.SubscriptionDentalCare;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(PaymentSpecificationResponse2Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.PaymentSpecification;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(ErrorMessageType)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.Error;
                            retval = GetSubmitClaimResponseType(gmResponse);
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(TestRoundTripResponseType)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.TestRoundTrip;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(ReverseClaimResponseType)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.ReverseClaim;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(ReverseClaimResponse2Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.ReverseClaimOrTransferClaim;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(SendAttachmentResponse2Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.SendAttachment;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(PreAssessmentSTBResponse3Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.PreAssessmentSTBP;
                        }

                        Int32 procID = businessID;

                        drMessages["Business_ID"] = procID;
                        drMessages["ReceivedTime"] = DateTime.Now;
                        drMessages["Handled"] = 0;

                        //Add new row
                        SeFKMessageQueue.Tables["SeFKResponseMessage"].Rows.Add(drMessages);

                        if (SeFKMessageQueue.HasChanges() & saveToDB)
                        {
                            modifier.SaveFKResponseMessage_V3(SeFKMessageQueue);
                        }
                    }
                }

                return retval;
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }
        }

        /// <summary>
        /// Method that calls Tandens service for getting all pending messages from the queue.
        /// It builds a response object depending on what type of message we are expecting. 
        /// The object is serialized with binary serialization and stored in a DB table that can be handled
        /// therafter by stored procedures. Returns the number of left unhandled messages.
        /// </summary>
        /// <param name="strUserSSN"></param>
        /// <param name="businessID"></param>
        /// <param name="organizationNo"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public int TandenGetMessage_V5(string strUserSSN, Int32 businessID, string organizationNo, 
                                        string clinicID, FKResoponseType responseType, Guid requestID)
        {
            try
            {
                // Skapa informationen för anropet
                var requestData = new GetMessageRequestType();

                //temp TU-1840
                TandenService tv = new TandenService(UrlEndpoint, WSCriticalTimeout);
                //temporary IU 5 TU-1840
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;

                TandenModifier modifier = new TandenModifier();
                modifier.LoginInfo = LoginInfo;

                GetMessageResponseType gmResponse = null;
                
                //Get new row to dataset
                DataRow drMessages = null;

                tv.ClientCertificates.Add(GetTandenCertificate_V5(businessID));
                requestData.requestid = Guid.NewGuid().ToString();
                requestData.productname = _productname; 
                requestData.versionnumber = _productVersion; 
                requestData.organizationnumber = organizationNo.Replace("-", "");
                requestData.organizationnumber = requestData.organizationnumber.Replace(" ", "");
                requestData.clinicid = clinicID.Replace(" ", "");
                requestData.vendorname = _vendorname; 
                requestData.userid = strUserSSN.Replace("-", "");
                requestData.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage.ToString(); 
                if(requestID != Guid.Empty)
                    requestData.messagerequestid = requestID.ToString();
                else
                    requestData.messagerequestid = null;

                //Get the table structure to store the message in
                DataSet loadedMessages = fetcher.GetUnhandeledMessagesByBusinessID_V3(-1, FKResoponseType.None);
                DataSet SeFKMessageQueue = loadedMessages.Clone();

                MemoryStream xmlStream = null;

                while (gmResponse == null)
                {
                    // Anropa web-servicen
                    gmResponse = tv.FKTVGetMessage(requestData);//Trac #5035

                    // Spara resultat som XML i en databastabell
                    if (!gmResponse.Item.GetType().Equals(typeof(QueueEmptyResponseType)) &&
                        !(gmResponse.requestid == Guid.Empty.ToString()))
                    {
                        XmlSerializer xmlSerializer = null;

                        if (gmResponse.Item.GetType().Equals(typeof(ErrorResponseType)))
                        {
                            xmlSerializer = new XmlSerializer(typeof(ErrorResponseType));
                        }
                        else
                        { 
                            xmlSerializer = new XmlSerializer(typeof(GetMessageResponseType));
                        }

                        //Gives new row for each message retrieved
                        drMessages = SeFKMessageQueue.Tables["SeFKResponseMessage"].NewRow();

                        xmlStream = new MemoryStream();
                        BinaryFormatter binFormatter = new BinaryFormatter();
                        binFormatter.Serialize(xmlStream, gmResponse);

                        // Also set the unique guid to the row
                        if (gmResponse.Item.requestid != Guid.Empty.ToString()) //Trac #2159
                        {
                            drMessages["SeFKResponseMessageGUID"] = new Guid(gmResponse.Item.requestid);
                        }
                        else
                        {
                            drMessages["SeFKResponseMessageGUID"] = Guid.NewGuid();
                        }
                        drMessages["XMLMessage"] = xmlStream.ToArray();
                        xmlStream.Close();

                        //Set all different type of messages
                        if (gmResponse.Item.GetType().Equals(typeof(ClaimResponseType)) ||
                            gmResponse.Item.GetType().Equals(typeof(SubmitClaimResponse3Type)) ||
                            gmResponse.Item.GetType().Equals(typeof(SubmitClaimResponse4Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.SubmitClaim;
                        }

                        if (gmResponse.Item.GetType().Equals(typeof(PreAssessmentClaimResponse3Type)) ||
                            gmResponse.Item.GetType().Equals(typeof(PreAssessmentClaimResponse4Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.PreAssesmentClaim;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(SubscriptionDentalCareNotificationResponse4Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.SubscriptionDentalCare;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(PaymentSpecificationResponse2Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.PaymentSpecification;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(ErrorMessageType)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.Error;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(TestRoundTripResponseType)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.TestRoundTrip;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(ReverseClaimResponseType)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.ReverseClaim;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(ReverseClaimResponse2Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.ReverseClaimOrTransferClaim;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(SendAttachmentResponse2Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.SendAttachment;
                        }
                        if (gmResponse.Item.GetType().Equals(typeof(PreAssessmentSTBResponse3Type)))
                        {
                            drMessages["ResponseType"] = (Int16)FKResoponseType.PreAssessmentSTBP;
                        }

                        Int32 procID = businessID;

                        drMessages["Business_ID"] = procID;
                        drMessages["ReceivedTime"] = DateTime.Now;
                        drMessages["Handled"] = 0;

                        //Add new row
                        SeFKMessageQueue.Tables["SeFKResponseMessage"].Rows.Add(drMessages);

                        if (SeFKMessageQueue.HasChanges())
                        {
                            modifier.SaveFKResponseMessage_V3(SeFKMessageQueue);
                        }

                        //If no requestID is provided in the call we are collecting ALL of the messages in the queue, otherwise only one message is fetched.
                        if (requestID == Guid.Empty)
                            gmResponse = null;

                        //Get the table structure to store the message in
                        SeFKMessageQueue = loadedMessages.Clone();
                    }
                }

                // Hämta antal obehandlade svarsmeddelanden
                return fetcher.GetUnhandledMessagesCount_V3(responseType);
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }
        }

        /// <summary>
        /// Test connectivity with Tanden
        /// </summary>
        /// <param name="strUserSSN">User sending the message</param>
        /// <param name="businessID"></param>
        /// <param name="organizationNo">Organisationsnumret som framgår av överenskommelsen</param>
        /// <returns></returns>
        public Guid TandenTestConnectivity_V5(string strUserSSN, Int32 businessID, string organizationNo)
        {
            if (!VerifyData_V5(organizationNo, strUserSSN, "33399699", "190001010016"))
            {
                return Guid.Empty;
            }

            Guid result;

            try
            {
                RequestType requestData = new RequestType();
                //temp NW 5.0 config
                TandenService tv = new TandenService(UrlEndpoint, WSDefaultTimeout);

                tv.ClientCertificates.Add(GetTandenCertificate_V5(businessID));
                
                requestData.requestid = Guid.NewGuid().ToString();
                requestData.productname = _productname; 
                requestData.versionnumber = _productVersion; 
                requestData.organizationnumber = organizationNo.Replace("-", "");
                requestData.organizationnumber = requestData.organizationnumber.Replace(" ", "");
                requestData.vendorname = _vendorname; 
                requestData.userid = strUserSSN.Replace("-", "");
                requestData.shsinvokedinterface = RequestTypeShsinvokedinterface.TestConnectivity.ToString();

                ReceiptType response = tv.FKTVTestConnectivity(requestData);
                if (response != null)
                {
                    result = new Guid(response.requestid);
                }
                else
                {
                    result = new Guid();
                }
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }

            return result;

        }

        /// <summary>
        /// Method that calls Tandens service for getting all pending messages from the queue.
        /// It builds a response object depending on what type of message we are expecting. 
        /// The object is serialized with binary serialization and stored in a DB table that can be handled
        /// therafter by stored procedures. Returns the number of left unhandled messages.
        /// </summary>
        /// <param name="strUserSSN"></param>
        /// <param name="businessID"></param>
        /// <param name="organizationNo"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public int TandenGetMessage_V5(string strUserSSN, Int32 businessID, string organizationNo, string clinicID, Guid requestID)
        {
            return TandenGetMessage_V5(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, requestID);
        }

        /// <summary>
        /// Method that calls Tandens service for getting all pending messages from the queue.
        /// It builds a response object depending on what type of message we are expecting. 
        /// The object is serialized with binary serialization and stored in a DB table that can be handled
        /// therafter by stored procedures. Returns the number of left unhandled messages.
        /// </summary>
        /// <param name="strUserSSN"></param>
        /// <param name="businessID"></param>
        /// <param name="organizationNo"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public int TandenGetMessage_V5(string strUserSSN, Int32 businessID, string organizationNo, string clinicID)
        {
            return TandenGetMessage_V5(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, Guid.Empty);
        }


        private Int16 GetFKResponseResultType_V5(String s)
        {
            switch (s.Trim().ToUpper())
            {
                case "A":
                case "1":
                    return (Int16)FKResponseResultType.AuthorisationMessageSent;
                case "D":
                case "2":
                    return (Int16)FKResponseResultType.Disapproved;
                case "3":
                    return (Int16)FKResponseResultType.OtherInsurance;
                case "P":
                    return (Int16)FKResponseResultType.PayDentist;
                case "M":
                    return (Int16)FKResponseResultType.ManualHandling;
                case "S":
                    return (Int16)FKResponseResultType.StopFromFK;
                case "L":
                    return (Int16)FKResponseResultType.VITAL;
                default:
                    return (Int16)FKResponseResultType.OK;
            }
        }
    }
}
