using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region Receive Tanden Responses

        #region  Submit Claim Service OK


        #endregion

        #region  Send Attachment Service OK
        private DataSet GetSentAttachments_V7(int businessID)
        {
            return GetSentAttachments_V7(businessID, Guid.Empty);
        }

        private DataSet GetSentAttachments_V7(int businessID, Guid guid)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = this.LoginInfo;

            return fetcher.GetSentAttachementsByBusinessID_V3(businessID, OPUS.Main.FKResoponseType.Error);
        }

        private DataSet GetAttachmentResponse_V7(int businessID)
        {
            return GetAttachmentResponse_V7(businessID, Guid.Empty);
        }

        private DataSet GetAttachmentResponse_V7(int businessID, Guid guid)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = this.LoginInfo;

            MemoryStream tempMemStream = null;
            Object obj = null;
            OPUS.DataAccess.Dental.TandenV7.SendAttachmentResponse2Type attachmentResponse = null;
            DataSet ds = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.SendAttachmentResponse, guid);
            DataSet dsToReturn = new DataSet();
            dsToReturn.Tables.Add(new DataTable("AttachmentResponse"));
            DataRow nyRad = null;

            dsToReturn.Tables["AttachmentResponse"].Columns.Add("RequestID", typeof(Guid));
            dsToReturn.Tables["AttachmentResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            for (int count = 0; count < ds.Tables["SeFKResponseMessage"].Rows.Count; count++)
            {
                nyRad = null;
                XmlSerializer ser = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV7.GetMessageResponseType));
                BinaryFormatter bf = new BinaryFormatter();
                bf.Binder = new BusinessLogicSerializationBinder();
                tempMemStream = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[count]["XMLMessage"]);
                obj = bf.Deserialize(tempMemStream);
                attachmentResponse = (OPUS.DataAccess.Dental.TandenV7.SendAttachmentResponse2Type)GetMessageResponseType_V7(obj).Item;
                tempMemStream.Close();

                if (attachmentResponse.requestid != Guid.Empty.ToString())
                {
                    nyRad = dsToReturn.Tables["AttachmentResponse"].NewRow();
                    nyRad["RequestID"] = new Guid(attachmentResponse.requestid);
                    nyRad["ReceivedTime"] = (DateTime)ds.Tables["SeFKResponseMessage"].Rows[count]["ReceivedTime"];
                    dsToReturn.Tables["AttachmentResponse"].Rows.Add(nyRad);
                }
            }
            return dsToReturn;
        }
        #endregion
        #endregion


        #region Single Request Methods

      

        #endregion
        #region Private Help Methods V7

        private short GetFKResponseResultType_V7(string s)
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
                    return 5;
                case "M":
                    return 4;
                case "S":
                    return 6;
                case "L":
                    return 9;

                default:
                    return 0;
            }
        }
        #endregion  


        #region Test Round Trip OK
        public Guid TandenTestRoundTrip_V7(string strUserSSN, int businessID, String organizationNo, string clinicID, string dentistID)
        {
            OPUS.DataAccess.Dental.TandenV7.ResponseType tt = null;
            if (this.VerifyData_V7(organizationNo, strUserSSN, clinicID, dentistID) == false)
            {
                return Guid.Empty;
            }
            try
            {
                TestRoundTripRequestType tempRequest = new TestRoundTripRequestType();
                TandenService service = new TandenService(this.UrlEndpoint, WSDefaultTimeout);
                service.ClientCertificates.Add(this.GetTandenCertificate_V7(businessID));
                tempRequest.requestid = Guid.NewGuid().ToString();
                tempRequest.productname = this._productname;
                tempRequest.versionnumber = this._productVersion;
                tempRequest.organizationnumber = organizationNo.Replace("-", "");
                tempRequest.organizationnumber = tempRequest.organizationnumber.Replace(" ", "");
                tempRequest.clinicid = clinicID;
                tempRequest.vendorname = _vendorname;
                tempRequest.userid = strUserSSN.Replace("-", "");
                tempRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.TestRoundTrip.ToString();
                tt = service.FKTVTestRoundTrip(tempRequest);

            }
            catch (Exception ex)
            {
                throw this.GetOpusException(ex);
            }
            if (tt == null)
            {
                throw new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
            }

            if (tt.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.ErrorResponseType))
            {
                throw this.GetOpusException_V7(((OPUS.DataAccess.Dental.TandenV7.ErrorResponseType)tt), true);
            }
            return new Guid(tt.requestid);

        }
        #endregion





        #region GetTest Round Trip Response Methods
        public DataSet GetTestRoundTripResponse_V7(int businessID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = this.LoginInfo;

            MemoryStream tempMemStream = null;
            Object obj = null;
            OPUS.DataAccess.Dental.TandenV7.TestRoundTripResponseType testRoundTripResponse = null;

            DataSet ds = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.TestRoundTrip);

            DataSet dsToReturn = new DataSet();
            dsToReturn.Tables.Add(new DataTable("TestRoundTripResponse"));
            DataRow nyRad = null;

            dsToReturn.Tables["TestRoundTripResponse"].Columns.Add("RequestID", typeof(Guid));
            dsToReturn.Tables["TestRoundTripResponse"].Columns.Add("ReceivedTime", typeof(DateTime));


            for (int count = 0; count < ds.Tables["SeFKResponseMessage"].Rows.Count; count++)
            {
                nyRad = dsToReturn.Tables["TestRoundTripResponse"].NewRow();


                XmlSerializer ser = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV7.ResponseType));
                BinaryFormatter bf = new BinaryFormatter();
                bf.Binder = new BusinessLogicSerializationBinder();
                tempMemStream = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[count]["XMLMessage"]);
                obj = bf.Deserialize(tempMemStream);
                testRoundTripResponse = (OPUS.DataAccess.Dental.TandenV7.TestRoundTripResponseType)GetMessageResponseType_V7(obj).Item;
                tempMemStream.Close();

                nyRad["RequestID"] = new Guid(testRoundTripResponse.requestid);
                nyRad["ReceivedTime"] = (DateTime)ds.Tables["SeFKResponseMessage"].Rows[count]["ReceivedTime"];

                dsToReturn.Tables["TestRoundTripResponse"].Rows.Add(nyRad);

            }
            return dsToReturn;
        }

        #endregion
    }
}
