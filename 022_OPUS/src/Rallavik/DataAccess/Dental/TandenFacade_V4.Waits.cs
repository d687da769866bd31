// Members moved unchanged out of TandenFacade_V4.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.IO;
using System.Collections.Generic;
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
    public partial class TandenFacade : Base
    {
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
    }
}
