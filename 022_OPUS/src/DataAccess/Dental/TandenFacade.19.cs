#region

using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Net.Mail;
using System.Runtime.Serialization.Formatters.Binary;
using System.Web;
using System.Xml.Serialization;
using Ionic.Zip;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.General;
using OPUS.Main;

#endregion



namespace OPUS.DataAccess.Dental
{
    #region public class TandenFacade : Base

    public partial class TandenFacade : Base
        {
            #region V5
            #region Methods
            public DataSet ProcessDentalCareContractResponses_V5(int businessID, string clinicID)
            {
                TandenFetcher atb = new TandenFetcher { LoginInfo = LoginInfo };
                TandenModifier atm = new TandenModifier { LoginInfo = LoginInfo };

                SqlTransaction trans = null;
                SqlConnection conn = null;
                List<short> list = new List<short> { -1 };

                DataSet dsContractMessages = GetDentalCareContractResponse_V5(businessID);
            
            #region Fetch et contract
            DataSet dsContractDetails = GetDentalCareContractsByClinicID_V5(clinicID, list);

            #endregion

            DataSet dsErrors = GetErrorResponse_V5(businessID);

                DataView dvFKMessages = new DataView(dsContractDetails.Tables["SeDentalCareContract"]);
                DataView dvContractMessages = new DataView(dsContractDetails.Tables["SeDentalCareContractMessage"]);
                DataView dvCommentaryResponse = new DataView(dsContractMessages.Tables["CommentaryDetails"]);
                
                DataRow drError = null;
                List<Guid> list1 = new List<Guid>();
                for (int i = 0; i < dsContractMessages.Tables["ContractResponse"].Rows.Count; i++)
                {
                    drError = dsContractMessages.Tables["ContractResponse"].Rows[i];
                    dvContractMessages.RowFilter = " RequestID = '" + drError["RequestID"] + "'";
                    dvCommentaryResponse.RowFilter = " RequestID = '" + drError["RequestID"] + "'";
                    if (dvContractMessages.Count > 0)
                    {
                        if (Functions.NotDBNullInt(dvContractMessages[0]["ReceivedStatus"]) != 1 || Functions.NotDBNullInt(dvContractMessages[0]["RfrStatus"]) == 3)
                        {
                            dvFKMessages.RowFilter = " SeDentalCareContractID = " + dvContractMessages[0]["SeDentalCareContract_ID"] + " AND SeDentalCareContractMessageID = " + dvContractMessages[0]["SeDentalCareContractMessageID"];
                            dvFKMessages[0]["DentalCareContractID"] = drError["ContractID"];
                            dvContractMessages[0]["ReceivedStatus"] = 1;
                            dvContractMessages[0]["ReceivedDate"] = drError["ReceivedTime"];
                            dvContractMessages[0]["ResponseMessage"] = "";
                            dvContractMessages[0]["ATBResponse"] = drError["AtbUsageTotal"];
                            dvContractMessages[0]["RfrStatus"] = drError["RfrStatus"];
                            dvContractMessages[0]["RfrID"] = drError["RfrId"];
                        }

                        if (dvCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvCommentaryResponse.Count; j++)
                            {
                                dvContractMessages[0]["FKResponseCommentary"] += dvCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        list1.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }

                drError = null;
                for (int i = 0; i < dsErrors.Tables["ErrorResponse"].Rows.Count; i++)
                {
                    drError = dsErrors.Tables["ErrorResponse"].Rows[i];
                    dvContractMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvContractMessages.Count > 0 && Functions.NotDBNullInt(dvContractMessages[0]["ReceivedStatus"]) != 1)
                    {
                        dvContractMessages[0]["ResponseMessage"] = drError["ErrorText"];
                        dvContractMessages[0]["ReceivedStatus"] = FKResponseResultType.NotOk;
                        dvContractMessages[0]["ReceivedDate"] = drError["ReceivedTime"];
                        list1.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }

                try
                {
                    if (dsContractDetails.HasChanges())
                    {
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        SaveDentalCareContract_V5(dsContractDetails, ref trans, ref conn);
                        atm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, list1);
                        trans.Commit();
                    }
                    else
                    {
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        atm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, list1);
                        trans.Commit();
                    }
                    return dsContractDetails;
                }
                catch (Exception e)
                {
                    if (trans != null)
                    {
                        trans.Rollback();
                    }
                    throw e;
                }
            }


            private DataSet GetSentAttachments_V5(int businessID)
            {
                return GetSentAttachments_V5(businessID, Guid.Empty);
            }

            private DataSet GetSentAttachments_V5(int businessID, Guid guid)
            {
                TandenFetcher atb = new TandenFetcher { LoginInfo = LoginInfo };
                return atb.GetSentAttachementsByBusinessID_V3(businessID, FKResoponseType.Error);
            }

            private DataSet GetAttachmentResponse_V5(int businessID)
            {
                return GetAttachmentResponse_V5(businessID, Guid.Empty);
            }

            private DataSet GetAttachmentResponse_V5(int businessID, Guid guid)
            {
                TandenFetcher atb = new TandenFetcher { LoginInfo = LoginInfo };
                MemoryStream sqlCmdMS = null;
                SendAttachmentResponse2Type t7 = null;
                var ser = new XmlSerializer(typeof(GetMessageResponseType));
                object obj = null;
                BinaryFormatter formatter = new BinaryFormatter { Binder = new BusinessLogicSerializationBinder() };
                DataSet ds = atb.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.SendAttachmentResponse, guid);
                DataSet dsFKErrors = new DataSet();

                dsFKErrors.Tables.Add(new DataTable("AttachmentResponse"));

                DataRow drFKError = null; dsFKErrors.Tables["AttachmentResponse"].Columns.Add("RequestID", typeof(Guid));
                dsFKErrors.Tables["AttachmentResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

                for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
                {
                    drFKError = null;
                    sqlCmdMS = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                    obj = formatter.Deserialize(sqlCmdMS);
                    t7 = (SendAttachmentResponse2Type)(GetMessageResponseType_V5(obj)).Item;
                    sqlCmdMS.Close();
                    if (t7.requestid != Guid.Empty.ToString())
                    {
                        drFKError = dsFKErrors.Tables["AttachmentResponse"].NewRow();
                        drFKError["RequestID"] = new Guid(t7.requestid);
                        drFKError["ReceivedTime"] = (DateTime) ds.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                        dsFKErrors.Tables["AttachmentResponse"].Rows.Add(drFKError);
                    }
                }
                return dsFKErrors;
            }

            #endregion Methods
            #endregion
        }
    #endregion
}
