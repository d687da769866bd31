/*
 * Carries dental care contracts, subscription requests and queued service replies between the
 * database and a SOAP service reached through TandenService. Contract saves run in one
 * SqlTransaction: deleted diagnosis and message rows first, then the contract table, then added or
 * modified diagnosis and message rows. Each service call builds a request with product, vendor,
 * organization number and user id, attaches a client certificate chosen by business id, and wraps
 * network, SOAP and other exceptions as OpusException. GetMessage drains the service queue into
 * SeFKResponseMessage rows holding binary-serialized replies. ProcessClaimResponses matches claim,
 * pre-assessment and error responses to the clinic's unhandled claim messages, then saves them and
 * marks the matched request ids handled in one transaction.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Xml.Serialization;
using System.Collections.Generic;
using System.Security.Cryptography.X509Certificates;
using System.Web.Services.Protocols; 

using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV1;
using OPUS.General;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Helpers;


namespace OPUS.DataAccess.Dental
{
    using General = OPUS.General;
    public partial class TandenFacade : Base
    {
        





        



        /// <summary>
        /// Saves the dental care contract in a transaction of its own.
        /// </summary>
        public DataSet TandenSaveDentalCareContract(DataSet dsToSave)
        {
            // Both start null so the catch and finally blocks can tell whether the connection was
            // opened and the transaction begun before deciding to roll back or close.
            SqlTransaction sqlTransaction = null;
            SqlConnection sqlConn = null;
            try
            {
                sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                sqlConn.Open();
                sqlTransaction = sqlConn.BeginTransaction();
                // The overload below does all table work on this connection and transaction.
                // Commit is reached only when it returns without throwing.
                DataSet returnValue = this.TandenSaveDentalCareContract(dsToSave, ref sqlTransaction, ref sqlConn);
                sqlTransaction.Commit();
                return returnValue;
            }
            catch (Exception)
            {
                // Rollback runs only when BeginTransaction succeeded. A bare throw then passes the
                // original exception to the caller unchanged.
                if (sqlTransaction != null)
                    sqlTransaction.Rollback();
                throw;
            }
            finally
            {
                // Runs on both the commit and the failure path, so the connection is closed either
                // way.
                if (sqlConn != null)
                    sqlConn.Close();
            }
        }
        /// <summary>
        /// Does the save on a connection and transaction owned by the caller and never commits, so
        /// the work can join a larger unit of work. Both ref parameters are handed straight to
        /// TandenModifier.
        /// </summary>
        public DataSet TandenSaveDentalCareContract(DataSet dsToSave, ref SqlTransaction sqlTransaction, ref SqlConnection sqlConn)
        {
            try
            {
                TandenModifier dmModifier = new TandenModifier();
                dmModifier.LoginInfo = this.LoginInfo;
                // GetChanges(Deleted) copies only deleted rows and returns null when there are
                // none, which is why each block checks tempDs for null. Child deletes are written
                // before the contract table changes.
                DataSet tempDs = dsToSave.GetChanges(DataRowState.Deleted);
                DataSet tempDs2 = null;

                if (tempDs != null && tempDs.Tables.Contains("SeDentalCareContractDiagnosis") && tempDs.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                {
                    // The returned set replaces tempDs, so the message block below reads the state
                    // left by the diagnosis update.
                    tempDs = dmModifier.UpdateSeDentalCareContractDiagnosis(sqlConn, sqlTransaction, tempDs);
                }

                if (tempDs != null && tempDs.Tables.Contains("SeDentalCareContractMessage") && tempDs.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                {
                    tempDs = dmModifier.UpdateSeDentalCareContractMessage(sqlConn, sqlTransaction, tempDs);
                }

                // The full dsToSave is handed over here, with contract rows in any state. Its
                // result replaces dsToSave, so the child pass below takes its changes from the
                // returned set.
                if (dsToSave != null && dsToSave.Tables.Contains("SeDentalCareContract") &&  dsToSave.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    dsToSave = dmModifier.UpdateSeDentalCareContract(sqlConn, sqlTransaction, dsToSave);
                }

                // Added and modified rows are taken only after the contract update. Example: a new
                // contract with two new diagnoses gives a tempDs2 holding those two Added
                // diagnosis rows and the Added contract row.
                tempDs2 = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
                if (tempDs2 != null && tempDs2.Tables.Contains("SeDentalCareContractDiagnosis") && tempDs2.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                {
                    tempDs2 = dmModifier.UpdateSeDentalCareContractDiagnosis(sqlConn, sqlTransaction, tempDs2);
                    // Merging the updated diagnosis table back copies the values the modifier
                    // returned into dsToSave before AcceptChanges runs.
                    dsToSave.Merge(tempDs2.Tables["SeDentalCareContractDiagnosis"]);
                }

                if (tempDs2 != null && tempDs2.Tables.Contains("SeDentalCareContractMessage") && tempDs2.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                {
                    // By now tempDs2 may have been replaced by the diagnosis result, so this check
                    // reads the message table from that returned set.
                    tempDs2 = dmModifier.UpdateSeDentalCareContractMessage(sqlConn, sqlTransaction, tempDs2);
                    dsToSave.Merge(tempDs2.Tables["SeDentalCareContractMessage"]);
                }

                // AcceptChanges marks the remaining rows unchanged and removes deleted rows, so
                // the returned set does not resend these edits if saved again. It runs only after
                // every update succeeded.
                dsToSave.AcceptChanges();
            }
            catch (Exception exc)
            {
                throw exc;
            }
            return dsToSave;
        }
        

        /// <summary>
        /// Sends a subscription payment notification built from the first contract row and returns
        /// the request id from the service reply as a Guid. It returns Guid.Empty without calling
        /// the service when the contract or diagnosis table has no rows.
        /// </summary>
        public virtual Guid TandenUpdateSubscription(string strUserSSN, int businessID, string organizationNo, 
                ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, string clinicID)
        {            
            OpusException webServiceException = null; 
            ResponseType response = null;

            try
            {
                // Check requred datasethas values
                if (ds.Tables["SEDentalCareContract"].Rows.Count < 1 || ds.Tables["SEDentalCareContractDiagnosis"].Rows.Count < 1)
                    return Guid.Empty;

                // Payment variant: spRequest becomes tdRequest.Item and carries the usage count
                // and contract id instead of a contract definition.
                SubscriptionDentalCareNotificationType tdRequest = new SubscriptionDentalCareNotificationType();
                SubscriptionPaymentType spRequest = new SubscriptionPaymentType();
                // Passed by ref, so GetPatientIdentity may replace this value. Only the string it
                // returns is put into the request.
                ItemChoiceType1 itemChoise = ItemChoiceType1.socialsecuritynumber;
                TandenService tsService = new TandenService(this.UrlEndpoint);
                // The certificate is picked per business id and added before the call so it
                // travels with the request.
                tsService.ClientCertificates.Add(this.GetTandenCertificate(businessID));


                // Get patientinfo fromSE_Actor
                DataRow actorRow = null;
                string socialSecurityNumber = "";

                // Only row 0 of the contract table is read. A DBNull PatientActor_ID makes the
                // cast throw, and the catch below wraps that as a general OpusException.
                actorRow = ds.Tables["SEDentalCareContract"].Rows[0];
                socialSecurityNumber = this.GetPatientIdentity((Int32)actorRow["PatientActor_ID"], ref itemChoise, country, displayedPersonalNo, euCertificate, passportNo);

                // A Guid.Empty string is sent as the request id here, unlike GetMessage and the
                // test calls, which send a new Guid.
                tdRequest.requestid = Guid.Empty.ToString();
                tdRequest.productname = this._productname;
                tdRequest.versionnumber = this._productVersion;
                // Dashes and then spaces are removed, e.g. "12-34 56" becomes "123456". Clinic id
                // is sent as given.
                tdRequest.organizationnumber = organizationNo.Replace("-", "");
                tdRequest.organizationnumber = tdRequest.organizationnumber.Replace(" ", "");
                tdRequest.clinicid = clinicID;
                tdRequest.vendorname = this._vendorname;
                // Only dashes are stripped from the user id; spaces stay.
                tdRequest.userid = strUserSSN.Replace("-", "");
                tdRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCare;
                tdRequest.shsinvokedinterfaceSpecified = true;
                tdRequest.socialsecuritynumber = socialSecurityNumber;                
                                
                spRequest.atbusagecount = actorRow["ATBUsageCount"].ToString();
                spRequest.contractid = actorRow["DentalcareContractID"].ToString();

                tdRequest.Item = spRequest;

                // A null reply or an ErrorResponseType is stored in webServiceException rather
                // than thrown inside the try.
                response = tsService.FKTVSubscriptionDentalCare(tdRequest);

                if (response == null)
                {
                    webServiceException = new OpusException("The webservice returned null-value!", General.OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType))
                {
                    webServiceException = GetOpusException((ErrorResponseType)response, true);
                }
            }
            catch (Exception exc)
            {
                // Exact type comparisons, not is-tests, pick the wrapping, so subclasses of
                // WebException or SoapException fall to the general branch. An OpusException
                // passes through unchanged.
                OpusException oExc = null;

                // Websystemexception
                if (exc.GetType() == typeof(System.Net.WebException))
                    oExc = new OpusException("An error occured while trying to access the network", General.OpusExceptionType.ServerGeneral, (System.Net.WebException)exc);

                // SOAP-exception
                else if (exc.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException e = (System.Web.Services.Protocols.SoapException)exc;
                    // The SOAP fault detail text becomes the exception message.
                    oExc = new OpusException(e.Detail.InnerText, General.OpusExceptionType.ServerGeneral, e);
                }

                // OPUS-exception
                else if (exc.GetType() == typeof(OpusException))
                    oExc = (OpusException)exc;

                // General exception
                else
                    oExc = new OpusException(exc.Message, General.OpusExceptionType.ServerGeneral, exc);

                throw oExc;
            }

            // Thrown here, outside the try, so the service error reaches the caller as built
            // instead of being wrapped again by the catch.
            if (webServiceException != null)
                throw webServiceException;

            // new Guid throws when requestid is null or not a Guid string. That exception is
            // rethrown as it is, not as an OpusException.
            try
            {
                // If OK from webservice, return guid from response message
                return new Guid(response.requestid);
            }
            catch (Exception exc)
            {
                throw exc;
            }            
        }

        /// <summary>
        /// Submits a dental care contract and marks it as submitted.
        /// </summary>
        public virtual Guid TandenSubmitDentalcareContract(DataRow contractRow, List<String> diagnosisList, string strUserSSN, int businessID)
        {
            // Collects a null or error reply so it can be thrown after the try, which also skips
            // the database update below.
            OpusException webServiceException = null;
            ResponseType response = null;

            TandenModifier dmModifier = new TandenModifier();

            try
            {                
                // VerifyData gets the row's organization number, the user SSN, the clinic id and a
                // fixed fourth value. When it fails, Guid.Empty is returned and nothing is sent.
                if (!this.VerifyData(Functions.NotDBNullString(contractRow["OrganizationNumber"]), strUserSSN, Functions.NotDBNullInt(contractRow["ClinicID"]).ToString(), "190001019991"))
                {
                    return Guid.Empty;
                }

                SubscriptionDentalCareNotificationType tdRequest = new SubscriptionDentalCareNotificationType();
                SubscriptionDefinitionType sdRequest = new SubscriptionDefinitionType();
                TandenService tsService = new TandenService(this.UrlEndpoint);

                tsService.ClientCertificates.Add(this.GetTandenCertificate(businessID));
                
                // The row's RequestID is reused as the request id, so a row without one returns
                // Guid.Empty without calling the service.
                if (contractRow["RequestID"] == DBNull.Value)
                {
                    return Guid.Empty;
                }

                tdRequest.requestid = contractRow["RequestID"].ToString();
                tdRequest.productname = this._productname;
                tdRequest.versionnumber = this._productVersion;
                tdRequest.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                tdRequest.organizationnumber = tdRequest.organizationnumber.Replace(" ", "");
                tdRequest.clinicid = contractRow["ClinicID"].ToString();
                tdRequest.vendorname = this._vendorname;
                tdRequest.userid = strUserSSN.Replace("-", "");
                tdRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCare;
                tdRequest.shsinvokedinterfaceSpecified = true;
                // The social security number comes from DisplayedPersonalNo with dashes removed.
                tdRequest.socialsecuritynumber = Functions.NotDBNullString(contractRow["DisplayedPersonalNo"]).Replace("-", "");
                                
                // Direct casts: a DBNull StartDate or EndDate throws InvalidCastException, which
                // the catch turns into a general OpusException.
                sdRequest.startdate = (DateTime)contractRow["StartDate"];
                sdRequest.enddate = (DateTime)contractRow["EndDate"];                
                
                // atbusagecount is set only for a positive ATBDemand, so zero leaves it unset.
                // Convert.ToInt32 rounds to nearest with halves to even: 2.5 gives "2" and 3.5
                // gives "4".
                if (Functions.NotDBNullDecimal(contractRow["ATBDemand"]) > 0)
                {
                    sdRequest.atbusagecount = Convert.ToInt32((decimal)contractRow["ATBDemand"]).ToString();
                }

                // ContractPrice is required, since a DBNull makes the cast throw. The same
                // rounding applies: 1499.5 gives "1500".
                sdRequest.price = Convert.ToInt32((decimal)contractRow["ContractPrice"]).ToString();
                // Diagnosis codes are copied in list order. An empty list sends an empty array.
                sdRequest.diagnosis = new string[diagnosisList.Count];
                for (int i = 0; i < diagnosisList.Count; i++)
                {
                    sdRequest.diagnosis[i] = diagnosisList[i].ToString();
                }

                tdRequest.Item = sdRequest;
                response = tsService.FKTVSubscriptionDentalCare(tdRequest);

                if (response == null)
                {
                    webServiceException = new OpusException("The webservice returned null-value!", General.OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType))
                {
                    webServiceException = GetOpusException((ErrorResponseType)response, true);
                }
            }
            catch (Exception exc)
            {
                OpusException oExc = null;

                // Websystemexception
                if (exc.GetType() == typeof(System.Net.WebException))
                    oExc = new OpusException("An error occured while trying to access the network", General.OpusExceptionType.ServerGeneral, (System.Net.WebException)exc);

                // SOAP-exception
                else if (exc.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException e = (System.Web.Services.Protocols.SoapException)exc;
                    oExc = new OpusException(e.Detail.InnerText, General.OpusExceptionType.ServerGeneral, e);
                }

                // OPUS-exception
                else if (exc.GetType() == typeof(OpusException))
                    oExc = (OpusException)exc;

                // General exception
                else
                    oExc = new OpusException(exc.Message, General.OpusExceptionType.ServerGeneral, exc);

                throw oExc;
            }

            // The contract is marked submitted only after the service accepted the request.
            if (webServiceException != null)
            {
                throw webServiceException;
            }
            else
            {
                try
                {                                    
                    // This connection has no transaction and is handed by ref to
                    // SaveSubmittedDentalCareContract.
                    SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                    sqlConn.Open();                 
                    // The id is parsed from its string form, so a DBNull id, which prints as an
                    // empty string, makes int.Parse throw.
                    dmModifier.SaveSubmittedDentalCareContract(int.Parse(contractRow["SeDentalCareContractID"].ToString()), ref sqlConn);                    
                    // The Guid returned is the one in the service reply, not the one sent.
                    return new Guid(response.requestid);                                    
                }
                catch (Exception exc)
                {
                    throw exc;
                }                
            }            
        }

        /// <summary>
        /// Polls the service queue until it reports empty and stores each fetched message as a new
        /// SeFKResponseMessage row. Returns the count of stored unhandled messages of responseType.
        /// </summary>
        public virtual int GetMessage(string strUserSSN, int businessID, string organizationNo, string clinicID, FKResoponseType responseType)
        {
            // Temporary DS:er
            DataSet ds = new DataSet();
           
            try
            {
                GetMessageRequestType tdRequestType = new GetMessageRequestType();
                TandenService tsService = new TandenService(this.UrlEndpoint);
                TandenFetcher dfPA = new TandenFetcher();
                TandenModifier dmPA = new TandenModifier();
                GetMessageResponseType response = null;
                DataRow newRow = null;

                dmPA.LoginInfo = this.LoginInfo;
                dfPA.LoginInfo = this.LoginInfo;
                tsService.ClientCertificates.Add(this.GetTandenCertificate(businessID));
                // A fresh Guid is sent as the request id, and the same request object is resent on
                // every poll below.
                tdRequestType.requestid = System.Guid.NewGuid().ToString();
                tdRequestType.productname = this._productname;
                tdRequestType.versionnumber = this._productVersion;
                tdRequestType.organizationnumber = organizationNo.Replace("-", "");
                tdRequestType.organizationnumber = tdRequestType.organizationnumber.Replace(" ", "");
                // Spaces are stripped from the clinic id here, unlike the other requests, which
                // send it as given.
                tdRequestType.clinicid = clinicID.Replace(" ", "");
                tdRequestType.vendorname = this._vendorname;
                tdRequestType.userid = strUserSSN.Replace("-", "");
                tdRequestType.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage;
                tdRequestType.shsinvokedinterfaceSpecified = true;

                // fkDS supplies only the schema: Clone copies tables and columns without rows,
                // giving tempDS an empty SeFKResponseMessage table to fill.
                DataSet fkDS = dfPA.GetUnhandeledMessagesByBusinessID(-1, FKResoponseType.None); // Set businessid to -1 to get all
                DataSet tempDS = fkDS.Clone(); // So same structure on tempDS
                MemoryStream memStream = null;

                // The loop ends once a reply is left non-null. That happens on a
                // QueueEmptyResponseType item, or on a reply whose requestid equals the Guid.Empty
                // string. Each stored message resets response to null, which fetches the next one.
                while (response == null)
                {
                    response = tsService.FKTVGetMessage(tdRequestType);                           
                    // A null reply or a reply without an Item throws here, and the catch below
                    // ends the poll with a general OpusException.
                    if (response.Item.GetType() != typeof(QueueEmptyResponseType))
                    {
                        if (response.requestid != Guid.Empty.ToString())
                        {
                            if (response.Item.GetType() == typeof(ErrorResponseType))
                            {
                                XmlSerializer ser = new XmlSerializer(typeof(ErrorResponseType));
                            }
                            else
                            {
                                XmlSerializer ser = new XmlSerializer(typeof(GetMessageResponseType));
                            }

                            newRow = tempDS.Tables["SeFKResponseMessage"].NewRow();
                            memStream = new MemoryStream();
                            // BinaryFormatter stores the whole GetMessageResponseType, not only
                            // its Item. GetTestRoundTripResponse deserializes it back to that
                            // type.
                            System.Runtime.Serialization.Formatters.Binary.BinaryFormatter b_serializer = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                            b_serializer.Serialize(memStream, response);

                            // The inner item's request id becomes the row GUID when it is set.
                            // Otherwise a new Guid is generated.
                            if (response.Item.requestid != Guid.Empty.ToString())
                            {
                                newRow["SeFKResponseMessageGUID"] = new Guid(response.Item.requestid);
                            }
                            else
                            {
                                newRow["SeFKResponseMessageGUID"] = Guid.NewGuid();
                            }

                            newRow["XMLMessage"] = memStream.ToArray();
                            memStream.Close();

                            // These are independent ifs, not else-ifs, mapping the item type to a
                            // response code. An item type not listed leaves ResponseType
                            // unassigned.
                            if (response.Item.GetType() == typeof(ClaimResponseType))
                            {
                                newRow["ResponseType"] = (Int16)FKResoponseType.Claim;
                            }

                            if (response.Item.GetType() == typeof(PreAssessmentClaimResponseType))
                            {
                                newRow["ResponseType"] = (Int16)FKResoponseType.PreAssessmentClaim;
                            }

                            if (response.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponseType))
                            {
                                newRow["ResponseType"] = (Int16)FKResoponseType.SubscriptionDentalCare;
                            }

                            if (response.Item.GetType() == typeof(PaymentSpecificationResponseType))
                            {
                                newRow["ResponseType"] = (Int16)FKResoponseType.PaymetSpecification;
                            }

                            if (response.Item.GetType() == typeof(ErrorMessageType))
                            {
                                newRow["ResponseType"] = (Int16)FKResoponseType.ErrorMessage;
                            }
                            if (response.Item.GetType() == typeof(TestRoundTripResponseType))
                            {
                                newRow["ResponseType"] = (Int16)FKResoponseType.TestRoundTrip;
                            }

                            // Rows get the caller's business id and the local receive time, and
                            // start unhandled (0).
                            newRow["Business_ID"] = businessID;
                            newRow["ReceivedTime"] = DateTime.Now;
                            newRow["Handled"] = 0;
                            tempDS.Tables["SeFKResponseMessage"].Rows.Add(newRow);

                            // Each message is saved on its own before the next poll, so a failure
                            // later in the loop keeps the messages already stored.
                            if (tempDS.HasChanges())
                                dmPA.SaveFKResponseMessage(tempDS);

                            response = null;
                            tempDS = null;
                            // Recloning empties tempDS, so the next save sends only the next
                            // message.
                            tempDS = fkDS.Clone();
                        }
                    }
                }
                // Return the number of unhandled messages of the requested type
                return dfPA.GetUnhandledMessagesCount(responseType);
            }
            catch (Exception exc)
            {
                // SOAP faults here get a fixed message about formatting instead of the fault
                // detail used by the other calls.
                OpusException oExc = null;

                // Websystemexception
                if (exc.GetType() == typeof(System.Net.WebException))
                    oExc = new OpusException("An error occured while trying to access the network", General.OpusExceptionType.ServerGeneral, (System.Net.WebException)exc);

                // SOAP-exception
                else if (exc.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                    oExc = new OpusException("The data sent to FK, are not formatted correctly", General.OpusExceptionType.ServerGeneral, (System.Web.Services.Protocols.SoapException)exc);

                // OPUS-exception
                else if (exc.GetType() == typeof(OpusException))
                    oExc = (OpusException)exc;

                // General exception
                else
                    oExc = new OpusException(exc.Message, General.OpusExceptionType.ServerGeneral, exc);

                throw oExc;
            }
        }

        /// <summary>
        /// Calls the connectivity test operation and returns the receipt's request id. Returns
        /// Guid.Empty when VerifyData rejects the inputs.
        /// </summary>
        public virtual Guid TestConnectivity(string strUserSSN, int businessID, string organizationNo)
        {
            DataSet ds = new DataSet();      

            // VerifyData gets fixed clinic and fourth values here, so only organization number and
            // user SSN come from the caller. The check sits outside the try, so its exceptions are
            // not wrapped.
            if (!this.VerifyData(organizationNo, strUserSSN, "33399699", "190001019991"))
            {
                return Guid.Empty;
            }

            try
            {
                RequestType tdRequestType = new RequestType();
                TandenService tsService = new TandenService(this.UrlEndpoint);
                tsService.ClientCertificates.Add(this.GetTandenCertificate(businessID));
                ReceiptType retVal = null;
                
                tdRequestType.requestid = System.Guid.NewGuid().ToString();
                tdRequestType.productname = this._productname;
                tdRequestType.versionnumber = this._productVersion;
                tdRequestType.organizationnumber = organizationNo.Replace("-", "");
                tdRequestType.organizationnumber = tdRequestType.organizationnumber.Replace(" ", "");
                tdRequestType.vendorname = this._vendorname;
                tdRequestType.userid = strUserSSN.Replace("-", "");
                tdRequestType.shsinvokedinterface = RequestTypeShsinvokedinterface.TestConnectivity;
                tdRequestType.shsinvokedinterfaceSpecified = true;
                retVal = tsService.FKTVTestConnectivity(tdRequestType);

                Guid createdUid;

                // new Guid() equals Guid.Empty, so a null receipt returns the same value as a
                // VerifyData rejection.
                if (retVal != null)
                {
                    createdUid = new System.Guid(retVal.requestid);
                }
                else
                {
                    createdUid = new Guid();
                }
                

                return createdUid;
            }
            catch (Exception exc)
            {
                OpusException oExc = null;

                // Websystemexception
                if (exc.GetType() == typeof(System.Net.WebException))
                    oExc = new OpusException("An error occured while trying to access the network", General.OpusExceptionType.ServerGeneral, (System.Net.WebException)exc);

                // SOAP-exception
                else if (exc.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException e = (System.Web.Services.Protocols.SoapException)exc;
                    oExc = new OpusException(e.Detail.InnerText, General.OpusExceptionType.ServerGeneral, e);
                }

                // OPUS-exception
                else if (exc.GetType() == typeof(OpusException))
                    oExc = (OpusException)exc;

                // General exception
                else
                    oExc = new OpusException(exc.Message, General.OpusExceptionType.ServerGeneral, exc);

                throw oExc;
            }
        }

        /// <summary>
        /// Turns the stored unhandled TestRoundTrip messages of one business id into a table of
        /// request ids and receive times by deserializing each stored blob.
        /// </summary>
        public virtual DataSet GetTestRoundTripResponse(int businessID)
        {                     
            TandenFetcher dfPA = new TandenFetcher();
            MemoryStream memStream = null;
            TestRoundTripResponseType statusResponse = null;

            dfPA.LoginInfo = this.LoginInfo;
            DataSet messages = dfPA.GetUnhandeledMessagesByBusinessID(businessID, FKResoponseType.TestRoundTrip);

            DataSet retDS = new DataSet();
            // The result table is built in code with two columns: RequestID as Guid and
            // ReceivedTime as DateTime.
            retDS.Tables.Add(new DataTable("TestRoundTripResponse"));
            DataRow newRow = null;
            retDS.Tables["TestRoundTripResponse"].Columns.Add("RequestID", typeof(System.Guid));
            retDS.Tables["TestRoundTripResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            for(int i = 0; i < messages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                newRow = retDS.Tables["TestRoundTripResponse"].NewRow();

                XmlSerializer ser = new XmlSerializer(typeof(ResponseType));
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter b_serializer = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                // The binder is set before Deserialize, so type resolution for the stored blob
                // goes through BusinessLogicSerializationBinder.
                b_serializer.Binder = new BusinessLogicSerializationBinder();
                memStream = new MemoryStream((byte[])messages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                // The blob must hold a GetMessageResponseType whose Item is a
                // TestRoundTripResponseType, as GetMessage writes it. Other content makes a cast
                // throw, and no catch here handles it.
                statusResponse = (TestRoundTripResponseType)((GetMessageResponseType)b_serializer.Deserialize(memStream)).Item; 

                //Close memory stream
                memStream.Close();

                // RequestID comes from the deserialized item. ReceivedTime is copied from the
                // stored row, not from the message.
                newRow["RequestID"] = new Guid(statusResponse.requestid);
                newRow["ReceivedTime"] = (DateTime)messages.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                retDS.Tables["TestRoundTripResponse"].Rows.Add(newRow);
            }

            // Return
            return retDS;
        }

        /// <summary>
        /// Sends a test round-trip request and returns the request id from the service reply.
        /// TestRoundTripResponseType replies that GetMessage later stores are the ones
        /// GetTestRoundTripResponse reads.
        /// </summary>
        public virtual Guid TestRoundTrip(string strUserSSN, int businessID, string organizationNo, string clinicID, string dentistID)
        {
            DataSet ds = new DataSet();
            OpusException webServiceException = null;
            ResponseType response = null;
                 
            // All four identifiers come from the caller here, unlike TestConnectivity, which fixes
            // two of them.
            if (!this.VerifyData(organizationNo, strUserSSN, clinicID, dentistID))
            {
                return Guid.Empty;
            }

            try
            {
                TestRoundTripRequestType tdRequestType = new TestRoundTripRequestType();
                TandenService tsService = new TandenService(this.UrlEndpoint);                

                tsService.ClientCertificates.Add(this.GetTandenCertificate(businessID));
                
                tdRequestType.requestid = System.Guid.NewGuid().ToString();
                tdRequestType.productname = this._productname;
                tdRequestType.versionnumber = this._productVersion;
                tdRequestType.organizationnumber = organizationNo.Replace("-", "");
                tdRequestType.organizationnumber = tdRequestType.organizationnumber.Replace(" ", "");
                tdRequestType.clinicid = clinicID;
                tdRequestType.vendorname = this._vendorname;
                tdRequestType.userid = strUserSSN.Replace("-", "");
                tdRequestType.shsinvokedinterface = RequestTypeShsinvokedinterface.TestRoundTrip;
                tdRequestType.shsinvokedinterfaceSpecified = true;
                response = tsService.FKTVTestRoundTrip(tdRequestType);
            }
            catch (Exception exc)
            {
                OpusException oExc = null;         
                
                // Websystemexception
                if (exc.GetType() == typeof(System.Net.WebException))
                    oExc = new OpusException("An error occured while trying to access the network", General.OpusExceptionType.ServerGeneral, (System.Net.WebException)exc);

                // SOAP-exception
                else if (exc.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException e = (System.Web.Services.Protocols.SoapException)exc;
                    oExc = new OpusException(e.Detail.InnerText, General.OpusExceptionType.ServerGeneral, e);
                }

                // OPUS-exception
                else if (exc.GetType() == typeof(OpusException))
                    oExc = (OpusException)exc;

                // General exception
                else
                    oExc = new OpusException(exc.Message, General.OpusExceptionType.ServerGeneral, exc);

                throw oExc;
            }

            // Null and error replies are checked after the try, so their OpusException reaches the
            // caller without passing through the catch.
            if(response == null)
            {
                webServiceException = new OpusException("The webservice returned null-value!", General.OpusExceptionType.WebService);
            }
            else if (response.GetType() == typeof(ErrorResponseType))
            {
                webServiceException = GetOpusException((ErrorResponseType)response, true);
            }

            if (webServiceException != null)
                throw webServiceException;
            else
                return new Guid(response.requestid);
        }

        /// <summary>
        /// Matches stored claim, pre-assessment and error responses to the clinic's unhandled claim
        /// messages by RequestID and updates the messages and their treatments. Then it saves the
        /// changes and marks the matched request ids handled in one transaction. Returns the
        /// updated claim message set.
        /// </summary>
        public virtual DataSet ProcessClaimResponses(int businessID, string clinicID)
        {
            TandenFetcher dfCC = new TandenFetcher();
            TandenModifier dmCC = new TandenModifier();
            SqlTransaction transaction = null;
            SqlConnection sqlConn = null;

            dfCC.LoginInfo = this.LoginInfo;
            dmCC.LoginInfo = this.LoginInfo;
            // All four sets are loaded before any transaction opens. Only the writes at the end
            // are transactional.
            DataSet subMittedClaimDs = this.GetSubmitClaimResponse(businessID);
            DataSet unHandledClaimsDS = this.GetUnHandledClaimMessageByClinicID(clinicID);
            DataSet preAssessmentClaimsDs = this.GetPreAssessmentClaimResponse(businessID);
            DataSet errorResponsesDS = this.GetErrorResponse(businessID);

            // Edits made through these views change the underlying rows in unHandledClaimsDS, and
            // those changes later drive HasChanges and the update. The views are refiltered for
            // each response.
            DataView unHandledClaimsDV = new DataView(unHandledClaimsDS.Tables["SeClaimMessage"]);
            DataView unHandledClaimTreatmentsDV = new DataView(unHandledClaimsDS.Tables["SeClaimMessagetreatments"]);
            // Each FailedReimbursement row matched by RequestID and ItemID marks a treatment as
            // failed below.
            DataView subMittedClaimTreatmentsDV = new DataView(subMittedClaimDs.Tables["FailedReimbursement"]);              
            DataView preAssessmentClaimDV = new DataView(preAssessmentClaimsDs.Tables["FailedReimbursement"]);
                                                 

            DataRow dataRow = null;

            // used for update SeClaimMessage
            List<Guid> requestIDs = new List<Guid>();

            // Claim responses: a matched message not yet OK is set to OK with the response's claim
            // id, date and amount, and every one of its treatments starts as succeeded. Each
            // failed item then flips its treatment to failed and the message to NotOk.
            for (int i = 0; i < subMittedClaimDs.Tables["ClaimResponse"].Rows.Count; i++)
			{                   
                dataRow = subMittedClaimDs.Tables["ClaimResponse"].Rows[i];  
                    
                // RequestID is quoted as a string literal in the filter. A response with no
                // matching unhandled message is skipped, and its id is not added to requestIDs.
                unHandledClaimsDV.RowFilter = "RequestID = '" + dataRow["RequestID"].ToString() + "'";
                subMittedClaimTreatmentsDV.RowFilter = "RequestID = '" + dataRow["RequestID"].ToString() + "'";

                if (unHandledClaimsDV.Count > 0) // row is found, update values
                {
                    if (Functions.NotDBNullInt(unHandledClaimsDV[0]["FKResponse"]) != (int)FKResponseResultType.OK) // if Response already is OK then skip and continue
                    {
                        // With no failed items the message is also marked Validated. Any failed
                        // item leaves Validated as it was.
                        if (subMittedClaimTreatmentsDV.Count == 0) //didn't find anything to be reimbursed
                        {
                            unHandledClaimsDV[0]["Validated"] = true;  					
                        }

                        unHandledClaimsDV[0]["ClaimID"] = dataRow["ClaimID"];
                        unHandledClaimsDV[0]["FKResponse"] = FKResponseResultType.OK;
                        unHandledClaimsDV[0]["FKResponseDate"] = dataRow["ReceivedTime"];
                        unHandledClaimsDV[0]["FKResponseMessage"] = String.Empty;
                        unHandledClaimsDV[0]["ClaimAmountResult"] = dataRow["ClaimAmount"];
                        // Filtering on all treatments of the message lets every one be reset
                        // before the failures are applied.
                        unHandledClaimTreatmentsDV.RowFilter = "SEClaimMessage_ID = " + unHandledClaimsDV[0]["SEClaimMessageID"].ToString();

                        for (int j = 0; j < unHandledClaimTreatmentsDV.Count; j++)
                        {
                            unHandledClaimTreatmentsDV[j]["SubmitResult"] = true;
                            unHandledClaimTreatmentsDV[j]["SubmitResultComment"] = "";
                        }


                        for (int j = 0; j < subMittedClaimTreatmentsDV.Count; j++)
                        {
                            // update Se claim treatment 
                            unHandledClaimTreatmentsDV.RowFilter = "SEClaimMessage_ID = " + unHandledClaimsDV[0]["SeClaimMessageID"].ToString() + " and ItemID = " + subMittedClaimTreatmentsDV[j]["ItemID"].ToString();
                            // Example: items 3 and 7 fail for a message with treatments 3, 5 and
                            // 7. Items 3 and 7 end with SubmitResult false and the response's
                            // comment, 5 stays true, and the message ends NotOk.
                            if(unHandledClaimTreatmentsDV.Count > 0)
                            {
                                unHandledClaimTreatmentsDV[0]["SubmitResult"] = false;
                                unHandledClaimTreatmentsDV[0]["SubmitResultComment"] = subMittedClaimTreatmentsDV[j]["ReimbursementComment"];
                                unHandledClaimsDV[0]["FKResponse"] = FKResponseResultType.NotOk;
                            }                        
                        }
                    }

                    // The id is recorded even when the message was already OK, so a repeated
                    // response is still marked handled.
                    requestIDs.Add(new Guid(dataRow["RequestID"].ToString()));
                }
			}

            // Pre-assessment responses: failed items only add comments and set NotOk, leaving
            // SubmitResult alone. With no failed items the message becomes OK with claim id and
            // date but no amount.
            for (int i = 0; i < preAssessmentClaimsDs.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
            {
                // find row
                dataRow = preAssessmentClaimsDs.Tables["PreAssessmentClaimResponse"].Rows[i];
                unHandledClaimsDV.RowFilter = "RequestID = '" + dataRow["RequestID"].ToString() + "'";
                preAssessmentClaimDV.RowFilter = "RequestID = '" + dataRow["RequestID"].ToString() + "'";
  
                if (unHandledClaimsDV.Count > 0)
                {
                    if (Functions.NotDBNullInt(unHandledClaimsDV[0]["FKResponse"]) != (int)FKResponseResultType.OK) // if Response already is OK then skip and continue
                    {
                        if (preAssessmentClaimDV.Count > 0)
                        {
                            if (Functions.NotDBNullInt(unHandledClaimsDV[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                            {
                                // get SeClaimtreatment lines

                                unHandledClaimTreatmentsDV.RowFilter = "SEClaimMessage_ID = " + unHandledClaimsDV[0]["SEClaimMessageID"].ToString();
                                // For each failed item, the treatment with the same ItemID in this
                                // message gets the item's comment.
                                for (int j = 0; j < preAssessmentClaimDV.Count; j++)
                                {
                                    // update Se claim treatment 
                                    unHandledClaimTreatmentsDV.RowFilter = "SEClaimMessage_ID = " + unHandledClaimsDV[0]["SeClaimMessageID"].ToString() + " and ItemID = " + preAssessmentClaimDV[j]["ItemID"].ToString();
                                    if (unHandledClaimTreatmentsDV.Count > 0 && Functions.NotDBNullInt(unHandledClaimsDV[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                                    {
                                        unHandledClaimTreatmentsDV[0]["SubmitResultComment"] = preAssessmentClaimDV[j]["ReimbursementComment"];
                                        unHandledClaimsDV[0]["FKResponse"] = FKResponseResultType.NotOk;
                                    }
                                }
                            }
                        }
                        else
                        {

                            // With no failed items the message is accepted as OK and its response
                            // message is cleared.
                            unHandledClaimsDV[0]["ClaimID"] = dataRow["ClaimID"];
                            unHandledClaimsDV[0]["FKResponseDate"] = dataRow["ReceivedTime"];
                            unHandledClaimsDV[0]["FKResponse"] = FKResponseResultType.OK;
                            unHandledClaimsDV[0]["FKResponseMessage"] = String.Empty;
                        }
                    }

                    requestIDs.Add(new Guid(dataRow["RequestID"].ToString()));
                }
            }

            dataRow = null;
            // Error responses: a matching message not yet OK becomes NotOk with the error text and
            // date, and each of its treatments gets the error text as comment.
            for (int i = 0; i < errorResponsesDS.Tables["ErrorResponse"].Rows.Count; i++)
            {
                 dataRow = errorResponsesDS.Tables["ErrorResponse"].Rows[i];
                 unHandledClaimsDV.RowFilter = "RequestID = '" + dataRow["RequestID"].ToString() + "'";

                  if(unHandledClaimsDV.Count > 0)
                  {
                      // The filter is set before the OK check, so the treatment loop below sees
                      // every treatment of this message.
                      unHandledClaimTreatmentsDV.RowFilter = "SeClaimMessage_ID = " + unHandledClaimsDV[0]["SeClaimMessageID"].ToString();

                      if (Functions.NotDBNullInt(unHandledClaimsDV[0]["FKResponse"]) != (int)FKResponseResultType.OK)  // if Response already is OK then skip and continue
                      {
                          unHandledClaimsDV[0]["FkResponseMessage"] = dataRow["ErrorText"];
                          unHandledClaimsDV[0]["FKResponse"] = FKResponseResultType.NotOk;
                          unHandledClaimsDV[0]["FKResponseDate"] = dataRow["ReceivedTime"];

                          // error 002 is a technical error
                          if (Functions.NotDBNullString(dataRow["ErrorCode"]) == "002")
                          {
                              // This code also resets the message to not submitted with no
                              // submitted date, and TechnicalError overrides the NotOk set above.
                              unHandledClaimsDV[0]["Submitted"] = 0;
                              unHandledClaimsDV[0]["SubmittedDate"] = DBNull.Value;
                              unHandledClaimsDV[0]["FKResponseDate"] = dataRow["ReceivedTime"];
                              unHandledClaimsDV[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                          }

                          for (int j = 0; j < unHandledClaimTreatmentsDV.Count; j++)
                          {
                              unHandledClaimTreatmentsDV[j]["SubmitResultComment"] = dataRow["ErrorText"];
                          }
                      }

                      // Added whether or not the message changed, so the error response is marked
                      // handled either way.
                      requestIDs.Add(new Guid(dataRow["RequestID"].ToString()));
                   }
            }
            try
            {
                // Both branches open a transaction and mark requestIDs handled. Only when a
                // message changed does UpdateSeClaimMessageTable run first, in the same
                // transaction, so message updates and handled flags commit or roll back together.
                if(unHandledClaimsDS.HasChanges())
                {
                    sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                    sqlConn.Open();
                    transaction = sqlConn.BeginTransaction();

                    this.UpdateSeClaimMessageTable(ref sqlConn, ref transaction, ref unHandledClaimsDS);                                                   
                    dmCC.SaveHandledFKResponseMessages(ref sqlConn, ref transaction, requestIDs);
                    transaction.Commit();
                }
                else
                {
                    sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                    sqlConn.Open();
                    transaction = sqlConn.BeginTransaction();
                    dmCC.SaveHandledFKResponseMessages(ref sqlConn, ref transaction, requestIDs);

                    transaction.Commit();
                }

                return unHandledClaimsDS;
            }
            catch(Exception exc)
            {
                // Rollback runs only when BeginTransaction was reached, and the exception then
                // goes on to the caller.
                if(transaction != null)
                    transaction.Rollback();
                throw exc;
            }
            finally
            {
                // Closes the connection on success and failure alike.
                if (sqlConn != null)
                    sqlConn.Close();
            }
        }

        /// <summary>
        /// Fetches all queued messages and returns the number of unhandled messages.
        /// </summary>
        public virtual int GetMessage(string strUserSSN, int businessID, string organizationNo, string clinicID)
        {
            // FKResoponseType.None is passed as the response type whose unhandled messages are
            // counted.
            return GetMessage(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None);
        }
    }
}
