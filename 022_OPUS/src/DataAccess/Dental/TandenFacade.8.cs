using System;
using System.Collections.Generic;
using System.IO;
using System.Security.Cryptography.X509Certificates;
using System.Net.Security;
using System.Xml.Serialization;
using OPUS.DataAccess.Dental.TandenV8;
using System.ServiceModel;
using System.Data;
using System.Data.SqlClient;
using System.Reflection;
using System.ServiceModel.Channels;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Controllers;
using Microsoft.Web.Services3;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region ProcessClaimResponses_V8
        #endregion


        #region TandenTestRoundTrip_V8
        public Guid TandenTestRoundTrip_V8(string strUserSSN, int businessID, string organizationNo, string clinicID, string dentistID)
        {
            ResponseType receiptCheck = null;

            if (!VerifyData_V8(organizationNo, strUserSSN, clinicID, dentistID)) return Guid.Empty;
            
            try
            {
                TestRoundTripRequestType requestType = new TestRoundTripRequestType();
                TandenService ws = new TandenService(UrlEndpoint, WSDefaultTimeout);
                ws.ClientCertificates.Add(GetTandenCertificate_V8(businessID));

                requestType.requestid = Guid.NewGuid().ToString();
                requestType.productname = _productname;
                requestType.versionnumber = _productVersion;
                requestType.organizationnumber = organizationNo.Replace("-", "");
                requestType.organizationnumber = requestType.organizationnumber.Replace(" ", "");
                requestType.clinicid = clinicID;
                requestType.vendorname = _vendorname;
                requestType.userid = strUserSSN.Replace("-", "");
                requestType.shsinvokedinterface = RequestTypeShsinvokedinterface.TestRoundTrip.ToString();
                receiptCheck = ws.FKTVTestRoundTrip(requestType);
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (receiptCheck == null)
            {
                throw new OpusException("The webservice returned null-value!", OPUS.General.OpusExceptionType.WebService);
            }
            if (receiptCheck.GetType() == typeof(OPUS.DataAccess.Dental.TandenV8.ErrorResponseType))
            {
                throw GetOpusException_V8((ErrorResponseType)receiptCheck, true);
            }

            return new Guid(receiptCheck.requestid);
        }
        #endregion


        #region GetTestRoundTripResponse_V8
        public DataSet GetTestRoundTripResponse_V8(int businessID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            MemoryStream memStream = null;
            object o;
            TestRoundTripResponseType roundTripResponse = null;
            DataSet dsMessages = tf.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.TestRoundTrip);
            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("TestRoundTripResponse"));
            DataRow row = null;
            ds.Tables["TestRoundTripResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["TestRoundTripResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                row = ds.Tables["TestRoundTripResponse"].NewRow();
                XmlSerializer xmlSerializer = new XmlSerializer(typeof(ResponseType));
                BinaryFormatter bf = new BinaryFormatter();
                bf.Binder = new BusinessLogicSerializationBinder();
                memStream = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                o = bf.Deserialize(memStream);
                roundTripResponse = (TestRoundTripResponseType)GetMessageResponseType_V8(o).Item;

                memStream.Close();
                row["RequestID"] = new Guid(roundTripResponse.requestid);
                row["ReceivedTime"] = (DateTime)dsMessages.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];

                ds.Tables["TestRoundTripResponse"].Rows.Add(row);
            }
            return ds;
        }
        #endregion



        #region TandenTestConnectivity_V8
        public Guid TandenTestConnectivity_V8(string strUserSSN, int businessID, string organizationNo)
        {
            if (!VerifyData_V8(organizationNo, strUserSSN, "33399699", "190001010008")) return Guid.Empty;

            RequestType requestType;
            ReceiptType receiptCheck;

            try
            {
                requestType = new RequestType();
                TandenService ws = new TandenService(UrlEndpoint, WSDefaultTimeout);
                ws.ClientCertificates.Add(GetTandenCertificate_V8(businessID));
                requestType.requestid = Guid.NewGuid().ToString();
                requestType.productname = _productname;
                requestType.versionnumber = _productVersion;
                requestType.organizationnumber = organizationNo.Replace("-", "");
                requestType.organizationnumber = requestType.organizationnumber.Replace(" ", "");
                requestType.vendorname = _vendorname;
                requestType.userid = strUserSSN.Replace("-", "");
                requestType.shsinvokedinterface = RequestTypeShsinvokedinterface.TestConnectivity.ToString();

                receiptCheck = ws.FKTVTestConnectivity(requestType);
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (receiptCheck != null)
            {
                return new Guid(receiptCheck.requestid);
            }
            else
            {
                return Guid.Empty;
            }
        }
        #endregion


        #region TandenGetMessage_V8
        public int TandenGetMessage_V8(string strUserSSN, int businessID, string organizationNo, string clinicID)
        {
            return TandenGetMessage_V8(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, Guid.Empty);
        }

        public int TandenGetMessage_V8(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID)
        {
            return TandenGetMessage_V8(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, requestID);
        }

        public int TandenGetMessage_V8(string strUserSSN, int businessID, string organizationNo, string clinicID, FKResoponseType responseType, Guid requestID)
        {
            try
            {
                GetMessageRequestType requestType = new GetMessageRequestType();
                TandenService ws = new TandenService(UrlEndpoint, WSCriticalTimeout);
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                TandenModifier modifier = new TandenModifier();
                modifier.LoginInfo = LoginInfo;
                GetMessageResponseType responseMessage = null;
                DataRow row = null;

                ws.ClientCertificates.Add(GetTandenCertificate_V8(businessID));

                requestType.requestid = Guid.NewGuid().ToString();
                requestType.productname = _productname;
                requestType.versionnumber = _productVersion;
                requestType.organizationnumber = organizationNo.Replace("-", "");
                requestType.organizationnumber = requestType.organizationnumber.Replace(" ", "");
                requestType.clinicid = clinicID.Replace(" ", "");
                requestType.vendorname = _vendorname;
                requestType.userid = strUserSSN.Replace("-", "");
                requestType.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage.ToString();
                if (requestID != Guid.Empty)
                {
                    requestType.messagerequestid = requestID.ToString();
                }
                else
                {
                    requestType.messagerequestid = null;
                }

                DataSet exampleResponseMessagesDS = fetcher.GetUnhandeledMessagesByBusinessID_V3(-1, FKResoponseType.None);
                DataSet responseMessagesDS = exampleResponseMessagesDS.Clone();

                Stream xmlMessage = null;

                while (responseMessage == null)
                {
                    responseMessage = ws.FKTVGetMessage(requestType);

                    if (responseMessage.Item.GetType() != typeof(QueueEmptyResponseType))
                    {
                        if (responseMessage.requestid != Guid.Empty.ToString())
                        {
                            if (responseMessage.Item.GetType() == typeof(ErrorResponseType))
                            {
                                XmlSerializer xmlSerializer = new XmlSerializer(typeof(ErrorResponseType));
                            }
                            else
                            {
                                XmlSerializer xmlSerializer = new XmlSerializer(typeof(GetMessageResponseType));
                            }

                            row = responseMessagesDS.Tables["SeFKResponseMessage"].NewRow();

                            BinaryFormatter bf = new BinaryFormatter();
                            xmlMessage = new MemoryStream();
                            bf.Serialize(xmlMessage, responseMessage);

                            if (responseMessage.Item.requestid != Guid.Empty.ToString())
                            {
                                row["SeFKResponseMessageGUID"] = new Guid(responseMessage.Item.requestid);
                            }
                            else
                            {
                                row["SeFKResponseMessageGUID"] = Guid.NewGuid();
                            }
                            row["XMLMessage"] = ((MemoryStream)xmlMessage).ToArray();
                            ((MemoryStream)xmlMessage).Close();

                            if (responseMessage.Item.GetType() == typeof(ClaimResponseType) ||
                                responseMessage.Item.GetType() == typeof(SubmitClaimResponse3Type) ||
                                responseMessage.Item.GetType() == typeof(SubmitClaimResponse4Type) ||
                                responseMessage.Item.GetType() == typeof(SubmitClaimResponse5Type) ||
                                responseMessage.Item.GetType() == typeof(SubmitClaimResponse6Type))
                            {
                                row["ResponseType"] = 3;
                            }
                            if (responseMessage.Item.GetType() == typeof(PreAssessmentClaimResponse3Type) ||
                                responseMessage.Item.GetType() == typeof(PreAssessmentClaimResponse4Type) ||
                                responseMessage.Item.GetType() == typeof(PreAssessmentClaimResponse5Type))
                            {
                                row["ResponseType"] = 2;
                            }
                            if (responseMessage.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
                            {
                                row["ResponseType"] = 4;
                            }
                            if (responseMessage.Item.GetType() == typeof(PaymentSpecificationResponse2Type) ||
                                responseMessage.Item.GetType() == typeof(PaymentSpecificationResponse3Type))
                            {
                                row["ResponseType"] = 1;
                            }
                            if (responseMessage.Item.GetType() == typeof(ErrorMessageType))
                            {
                                row["ResponseType"] = 6;
                            }
                            if (responseMessage.Item.GetType() == typeof(TestRoundTripResponseType))
                            {
                                row["ResponseType"] = 5;
                            }
                            if (responseMessage.Item.GetType() == typeof(ReverseClaimResponseType))
                            {
                                row["ResponseType"] = 7;
                            }
                            if (responseMessage.Item.GetType() == typeof(ReverseClaimResponse2Type))
                            {
                                row["ResponseType"] = 10;
                            }
                            if (responseMessage.Item.GetType() == typeof(SendAttachmentResponse2Type))
                            {
                                row["ResponseType"] = 8;
                            }
                            if (responseMessage.Item.GetType() == typeof(PreAssessmentSTBResponse3Type) || responseMessage.Item.GetType() == typeof(PreAssessmentSTBResponse4Type))
                            {
                                row["ResponseType"] = 9;
                            }

                            row["Business_ID"] = businessID;
                            row["ReceivedTime"] = DateTime.Now;
                            row["Handled"] = 0;

                            responseMessagesDS.Tables["SeFKResponseMessage"].Rows.Add(row);
                            if (responseMessagesDS.HasChanges())
                            {
                                modifier.SaveFKResponseMessage_V3(responseMessagesDS);
                            }

                            if (requestID == Guid.Empty)
                            {
                                responseMessage = null;
                                responseMessagesDS = null;
                            }
                            responseMessagesDS = exampleResponseMessagesDS.Clone();

                        }
                    }
                }

                return fetcher.GetUnhandledMessagesCount_V3(responseType);

            }
            catch (Exception ex)
            {
				throw GetOpusException(ex);
			}
		}
		#endregion

	}
}
