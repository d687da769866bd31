using System.Data;
using System.Data.SqlClient;
using OPUS.Main;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using OPUS.General;
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;
using OPUS.DataAccess.Dental.TandenV8;

namespace OPUS.DataAccess.Dental
{

    public partial class TandenFacade : Base
    {
        #region V8

        private void AddDentalCareContractResponseV5_V8(SubscriptionDentalCareNotificationResponse5Type contractResponseV5, DataSet returnDataSet, DateTime receivedTime)
        {
            DataRow tempRow = returnDataSet.Tables["ContractResponse"].NewRow();
            tempRow["RequestID"] = new Guid(contractResponseV5.requestid);
            tempRow["ContractID"] = long.Parse(contractResponseV5.contractid);
            if (contractResponseV5.totalreimbursementamount != null)
            {
                tempRow["AtbUsageTotal"] = decimal.Parse(contractResponseV5.totalreimbursementamount);
            }
            tempRow["ReceivedTime"] = receivedTime;

            if (contractResponseV5.rfrid != null)
            {
                tempRow["RfrID"] = long.Parse(contractResponseV5.rfrid);
            }

            switch (contractResponseV5.rfrstatus)
            {
                case RfrStatus.M:
                    tempRow["RfrStatus"] = FKRfrStatus.ManualHandling;
                    break;
                case RfrStatus.A:
                    tempRow["RfrStatus"] = FKRfrStatus.Approved;
                    break;
                case RfrStatus.D:
                    tempRow["RfrStatus"] = FKRfrStatus.Declined;
                    break;
            }

            returnDataSet.Tables["ContractResponse"].Rows.Add(tempRow);

            if (contractResponseV5.commentary != null)
            {
                // add commentary details
                for (int i = 0; i < contractResponseV5.commentary.Length; i++)
                {
                    tempRow = returnDataSet.Tables["CommentaryDetails"].NewRow();
                    tempRow["Id"] = contractResponseV5.commentary[i].id;
                    tempRow["Code"] = contractResponseV5.commentary[i].code;
                    tempRow["Commentary"] = contractResponseV5.commentary[i].commentary;
                    returnDataSet.Tables["CommentaryDetails"].Rows.Add(tempRow);
                }
            }

        }


        public DataSet GetClaimMessageInfoByClinicID_V8(string clinicID, int fkActorID, bool includeTreated)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            try
            {
                return tf.GetClaimMessageInfoByClinicID_V3(clinicID, fkActorID, includeTreated);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSubscriptionInfoByClinicID_V8(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            try
            {
                return tf.GetSubscriptionInfoByClinicID_V4(clinicID, fkActorID, includeTreated, includeInactiveContracts);

            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetUnHandledClaimMessageByClinicID_V8(string clinicID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            try
            {
                return tf.GetUnHandledClaimMessageByClinicID_V3(clinicID);
            }
            catch (Exception)
            {
                return null;
            }
        }


        public DataSet GetDentalCareContractsByClinicID_V8(string clinicID, List<short> treated)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            try
            {

                return tf.GetDentalCareContractsByClinicID_V3(clinicID, treated);
            }
            catch (Exception)
            {
                return null;
            }

        }

        public DataSet GetClaimMessageByID_V8(int ID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            DataSet returnDataSet;

            try
            {

                returnDataSet = tf.GetClaimMessageByID_V3(ID);
            }
            catch (Exception)
            {
                return null;
            }

            return returnDataSet;
        }


        public DataSet GetClaimMessageByRecordID_V8(List<int> recordID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            try
            {
                return tf.GetClaimMessageByRecordID_V8(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }
        public DataSet GetNewClaimMessageByRecordID_V8(List<int> recordID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            try
            {
                return tf.GetNewClaimMessageByRecordID_V8(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public int CountPreviousClaims_V8(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            int NoOfClaims;

            try
            {
                NoOfClaims = tf.CountPreviousClaims_V3(ClinicID, PatientID, date, onlyNonSubmitted);
            }
            catch (Exception)
            {
                return 0;
            }

            return NoOfClaims;
        }

        public DataSet GetDentalExaminationById_V8(int ExaminationID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            try
            {
                return tf.GetDentalExaminationById_V3(ExaminationID);
            }
            catch (Exception)
            {
                return null;
            }

        }






        private DataSet GetSentAttachments_V8(int businessID)
        {
            return GetSentAttachments_V8(businessID, Guid.Empty);
        }

        private DataSet GetSentAttachments_V8(int businessID, Guid guid)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            return tf.GetSentAttachementsByBusinessID_V3(businessID, FKResoponseType.Error);
        }

        private DataSet GetAttachmentResponse_V8(int businessID)
        {
            return GetAttachmentResponse_V8(businessID, Guid.Empty);
        }

        private DataSet GetAttachmentResponse_V8(int businessID, Guid guid)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            MemoryStream ms = null;
            Object raw_response_message = null;
            SendAttachmentResponse2Type attachment_response_message = null;


            DataSet unHandledAttachmentResponses = tf.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.SendAttachmentResponse, guid);

            DataSet returnDataSet = new DataSet();
            returnDataSet.Tables.Add(new DataTable("AttachmentResponse"));
            DataRow tempRow = null;

            returnDataSet.Tables["AttachmentResponse"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["AttachmentResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            for (int i = 0; i < unHandledAttachmentResponses.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                tempRow = null;
                XmlSerializer xmlSer = new XmlSerializer(typeof(GetMessageResponseType));
                //You cannot use the XmlSerializer to serialize a type that implements IDictionary. 

                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter ser = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                ser.Binder = new BusinessLogicSerializationBinder();
                ms = new MemoryStream((Byte[])unHandledAttachmentResponses.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                raw_response_message = ser.Deserialize(ms);

                attachment_response_message = (SendAttachmentResponse2Type)GetMessageResponseType_V8(raw_response_message).Item;
                ms.Close();
                if (attachment_response_message.requestid != Guid.Empty.ToString())
                {
                    tempRow = returnDataSet.Tables["AttachmentResponse"].NewRow();
                    tempRow["RequestID"] = new Guid(attachment_response_message.requestid);
                    tempRow["ReceivedTime"] = (DateTime)unHandledAttachmentResponses.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                    returnDataSet.Tables["AttachmentResponse"].Rows.Add(tempRow);
                }
            }

            return returnDataSet;
        }

        #endregion V8
    }


}
