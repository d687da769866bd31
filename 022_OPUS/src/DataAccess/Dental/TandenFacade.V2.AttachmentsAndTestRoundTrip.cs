/*
 * Calls the V2 Tanden web service for test round trips and reads back stored replies for sent
 * attachments and test round trips. The outgoing call fills a request with a fresh request ID and
 * attaches the business's client certificate. Every exception is rethrown as an OpusException, and
 * a null or error reply also becomes one. The readers take unhandled SeFKResponseMessage rows from
 * TandenFetcher and binary-deserialize each XMLMessage blob into a GetMessageResponseType. Its
 * Item is cast to the expected reply type, and the reply's request ID plus the row's ReceivedTime
 * go into a new one-table DataSet.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Xml.Serialization;
using System.IO;
using System.Data;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.Main;
using OPUS.General;
using OPUS.BusinessLogic.Controllers;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region facade functions



        /// <summary>
        /// Shortcut that calls GetSentAttachements_V2 with Guid.Empty as the guid argument.
        /// </summary>
        private DataSet GetSentAttachments(int businessID)
        {
            return this.GetSentAttachements_V2(businessID, Guid.Empty);
        }

        /// <summary>
        /// Shortcut that passes Guid.Empty as the guid argument of the two-argument overload, which
        /// hands it on to the fetcher.
        /// </summary>
        private DataSet GetAttachmentResponse_V2(int businessID)
        {
            return this.GetAttachmentResponse_V2(businessID, Guid.Empty);
        }



        /// <summary>
        /// Asks the fetcher for the business's sent attachments, together with
        /// FKResoponseType.Error.
        /// </summary>
        private DataSet GetSentAttachements_V2(Int32 businessID, Guid guid)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = this.LoginInfo;
            return tf.GetSentAttachementsByBusinessID_V2(businessID, FKResoponseType.Error);
        }
        private DataSet GetAttachmentResponse_V2(int businessID, Guid guid)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = this.LoginInfo;
            var ms = default(System.IO.MemoryStream);
            object responseObject = null;

            GetMessageResponseType message = null;
            SendAttachmentResponse2Type response = null;
            // Fetches unhandled SendAttachmentResponse messages for the business and passes guid
            // on to the fetcher.
            DataSet ds = tandenFetcher.GetUnhandeledMessagesByBusinessID_V2(businessID, FKResoponseType.SendAttachmentResponse, guid);

            // The result always holds one AttachmentResponse table with RequestID and ReceivedTime
            // columns. With no messages the caller gets an empty table, not null.
            DataSet attachmentResponse = new DataSet();
            attachmentResponse.Tables.Add(new DataTable("AttachmentResponse"));
            DataRow row = null;
            attachmentResponse.Tables["AttachmentResponse"].Columns.Add("RequestID", typeof(Guid));
            attachmentResponse.Tables["AttachmentResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                row = null;
                XmlSerializer serializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType));
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter v = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();

                v.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                // Each XMLMessage value must be a byte array holding a binary-serialized object,
                // which is read through BusinessLogicSerializationBinder.
                ms = new System.IO.MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                responseObject = v.Deserialize(ms);
                if (responseObject.GetType() == typeof(GetMessageResponseType)) //version1
                {
                    message = (GetMessageResponseType)responseObject;
                }
                else
                {
                    message = (GetMessageResponseType)responseObject;
                }
                // The message's Item must be a SendAttachmentResponse2Type. Any other type throws
                // InvalidCastException and ends the whole read.
                response = (SendAttachmentResponse2Type)message.Item;
                ms.Close();
                // A reply with an empty request ID adds no row. Any other value must be Guid text,
                // such as 32 hex digits with hyphens, or the Guid constructor throws.
                if (response.requestid != "")
                { //skickade attachment
                    row = attachmentResponse.Tables["AttachmentResponse"].NewRow();
                    row["RequestID"] = new Guid(response.requestid);
                    row["ReceivedTime"] = (DateTime)ds.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                    attachmentResponse.Tables["AttachmentResponse"].Rows.Add(row);
                }
            }
            return attachmentResponse;
        }


        /// <summary>
        /// Trims and upper-cases the code before matching it. For example " a " becomes "A" and
        /// yields 1, and "p" becomes "P" and yields 5. Codes not listed, including an empty string,
        /// yield 0.
        /// </summary>
        private short GetFKResponseResultType_V2(string s)
        {
            switch (s.Trim().ToUpper())
            {
                case "A":
                case "1":
                    return 1;
                case "D":
                case "2":
                    return 2;
                case "3":
                    return 3;
                case "P":
                    return 5;//new status in 1.1
                case "M":
                    return 4;
                case "S":
                    return 6;
                default:
                    return 0;
            }
        }

        /// <summary>
        /// Returns Guid.Empty without calling the service when VerifyData_V2 rejects the inputs.
        /// Otherwise it returns the request ID from the reply or throws an OpusException.
        /// </summary>
        public virtual Guid TandenTestRoundTrip_V2(string strUserSSN, int businessID, string organizationNo, string clinicID, string dentistID)
        {
            DataSet ds = new DataSet();
            OpusException opusException = null;

            ResponseType response = null;

            if (!this.VerifyData_V2(organizationNo, strUserSSN, clinicID, dentistID))
            {
                return System.Guid.Empty;
            }
            try
            {
                TestRoundTripRequestType trequest = new TestRoundTripRequestType();
                TandenService ts = new OPUS.DataAccess.Dental.TandenV2.TandenService(this.UrlEndpoint, this.WSDefaultTimeout);

                // Authenticates the call with the business's client certificate from
                // GetTandenCertificate_V2.
                ts.ClientCertificates.Add(GetTandenCertificate_V2(businessID));
                trequest.requestid = System.Guid.NewGuid().ToString();

                trequest.productname = _productname;
                trequest.versionnumber = _productVersion;
                // Hyphens and spaces are stripped, so "123 456-7890" is sent as "1234567890". The
                // user ID below only loses its hyphens.
                trequest.organizationnumber = organizationNo.Replace("-", "");
                trequest.organizationnumber = trequest.organizationnumber.Replace(" ", "");
                trequest.clinicid = clinicID;
                trequest.vendorname = _vendorname;
                trequest.userid = strUserSSN.Replace("-", "");

                trequest.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV2.RequestTypeShsinvokedinterface.TestRoundTrip;
                trequest.shsinvokedinterfaceSpecified = true;

                response = ts.FKTVTestRoundTrip(trequest);
            }
            catch (Exception e)
            {
                OpusException ex = null;
                // Exceptions are matched on their exact runtime type, so a subclass of
                // WebException or SoapException falls through to the general branch. An
                // OpusException is rethrown as it is.
                if (e.GetType() == typeof(System.Net.WebException))
                {
                    ex = new OpusException("An error occured while trying to access the network",
                        OpusExceptionType.ServerGeneral, (WebException)e);
                }
                else
                {
                    if (e.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                    {
                        System.Web.Services.Protocols.SoapException se = (System.Web.Services.Protocols.SoapException)e;
                        ex = new OpusException(se.Detail.InnerText, OpusExceptionType.ServerGeneral, se);
                    }
                    else if (e.GetType() == typeof(OpusException))
                    {
                        ex = (OpusException)e;
                    }
                    else
                    {
                        ex = new OpusException(e.Message, OpusExceptionType.ServerGeneral, e);
                    }
                }
                throw ex;
            }
            // A null reply, or an ErrorResponseType turned into an exception by
            // GetOpusException_V2, is thrown only after the try block.
            if (response == null)
            {
                opusException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
            }
            else if (response.GetType() == typeof(ErrorResponseType))
            {
                ErrorResponseType error = (ErrorResponseType)response;
                opusException = this.GetOpusException_V2(error, true);
            }

            if (opusException != null)
            {
                throw opusException;
            }
            // The returned ID is the one echoed in the reply, the same field that
            // GetTestRoundTripResponse_V2 later copies into its RequestID column.
            return new Guid(response.requestid);
        }


        /// <summary>
        /// Builds a TestRoundTripResponse table with one row per unhandled TestRoundTrip message
        /// for the business. Unlike the attachment reader, every message adds a row.
        /// </summary>
        public virtual DataSet GetTestRoundTripResponse_V2(int businessID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = this.LoginInfo;
            var ms = default(System.IO.MemoryStream);
            object responseObject = null;

            GetMessageResponseType message = null;
            TestRoundTripResponseType response = null;

            // No guid argument is given here, unlike the attachment reader.
            DataSet ds = tandenFetcher.GetUnhandeledMessagesByBusinessID_V2(businessID, FKResoponseType.TestRoundTrip);

            DataSet DentalCareContractResponse = new DataSet();
            DentalCareContractResponse.Tables.Add(new DataTable("TestRoundTripResponse"));
            DataRow row = null;
            DentalCareContractResponse.Tables["TestRoundTripResponse"].Columns.Add("RequestID", typeof(Guid));
            DentalCareContractResponse.Tables["TestRoundTripResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                row = DentalCareContractResponse.Tables["TestRoundTripResponse"].NewRow();

                XmlSerializer serializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV2.ResponseType));
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter v = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();

                v.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                ms = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                responseObject = v.Deserialize(ms);
                if (responseObject.GetType() == typeof(GetMessageResponseType)) //version1
                {
                    message = (GetMessageResponseType)responseObject;
                }
                else
                {
                    message = (GetMessageResponseType)responseObject;
                }
                // The message's Item must be a TestRoundTripResponseType. Otherwise the cast
                // throws and no table is returned.
                response = (TestRoundTripResponseType)message.Item;

                ms.Close();

                // The reply's request ID must be Guid text, or the constructor throws.
                row["RequestID"] = new Guid(response.requestid);
                row["ReceivedTime"] = (DateTime)ds.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];

                DentalCareContractResponse.Tables["TestRoundTripResponse"].Rows.Add(row);

            }

            return DentalCareContractResponse;
        }





        #endregion

    }
}
