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
                SubscriptionDefinition2Type item1 = new SubscriptionDefinition2Type();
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
                
                item1.startdate = (DateTime)contractRow["StartDate"];
                item1.enddate = (DateTime)contractRow["EndDate"];

                if (Functions.NotDBNullDecimal(contractRow["ATBDemand"]) > 0)
                {
                    Int32 atb = decimal.ToInt32(Functions.NotDBNullDecimal(contractRow["ATBDemand"]));
                    atbusage.atbnumber = atb.ToString(); 
                    atbusage.teethcount = contractRow["TeethCount"].ToString();
                    atbusage.untreatedteethcount = contractRow["UntreatedTeethCount"].ToString();

                    requestData.atbusage = atbusage;
                }
                //Trac #2155 - correct currency error
                item1.price = Convert.ToInt32((decimal)contractRow["ContractPrice"]).ToString(); 


                item1.diagnosis = new string[diagnosisList.Count];

                for (int selRows = 0; selRows < diagnosisList.Count; selRows++)
                {
                    item1.diagnosis[selRows] = diagnosisList[selRows].ToString();
                }

                requestData.Item1 = item1;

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

            try
            {
                SqlConnection cn = new SqlConnection(LoginInfo.ConnectionString);
                cn.Open();
                modifier.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref cn);
                return new Guid(response.requestid);
            }
            catch (Exception e)
            {
                throw e;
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
                SubscriptionDefinition4Type item1 = new SubscriptionDefinition4Type();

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

                item1.contractid = contractRow["DentalCareContractID"].ToString();

                if (CancelContract.HasValue)
                    item1.Item = CancelContract;
                else
                    item1.Item = ChangedEndDate;

                requestData.Item1 = item1;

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

            try
            {
                SqlConnection cn = new SqlConnection(LoginInfo.ConnectionString);
                cn.Open();
                modifier.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref cn);
                return new Guid(response.requestid);
            }
            catch (Exception e)
            {
                throw e;
            }

        }
    }
}
