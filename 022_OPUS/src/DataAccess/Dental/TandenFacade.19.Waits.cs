// Members moved unchanged out of TandenFacade.19.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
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

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
            public DataSet ProcessClaimResponses_V5(int businessID, string clinicID, Guid requestID)
            {
                TandenFetcher atb = new TandenFetcher { LoginInfo = LoginInfo };
                TandenModifier atm = new TandenModifier { LoginInfo = LoginInfo };

                SqlTransaction trans = null;
                SqlConnection conn = null;

                DataSet dsClaimResponses = GetSubmitClaimResponse_V5(businessID, requestID);

                DataSet dsFKMessages = GetUnHandledClaimMessageByClinicID_V5(clinicID);
                DataSet dsFKMessagesMessages = GetPreAssessmentClaimResponse_V5(businessID, requestID);
                DataSet dsClaimSTBResponses = GetPreAssessmentSTBResponse_V5(businessID, requestID);
                DataSet dsErrors = GetErrorResponse_V5(businessID, requestID);
                DataSet dsAttachmentResponses = GetAttachmentResponse_V5(businessID, requestID);

                DataView dvFKMessages = new DataView(dsFKMessages.Tables["SeClaimMessage"]);
                DataView dvFKITems = new DataView(dsFKMessages.Tables["SeClaimMessagetreatments"]);
                DataView dvSubmitTreatmentResponse = new DataView(dsClaimResponses.Tables["ItemResult"]);
                DataView dvPreAssessmentTreatmentResponse = new DataView(dsFKMessagesMessages.Tables["ItemResult"]);
                DataView dvSubmitCommentaryResponse = new DataView(dsClaimResponses.Tables["CommentaryDetail"]);
                DataView dvPreAssessmentCommentaryResponse = new DataView(dsFKMessagesMessages.Tables["CommentaryDetail"]);
                DataView dvStbCommentaryResponse = new DataView(dsClaimSTBResponses.Tables["CommentaryDetail"]);

                DataRow drError = null;
                List<Guid> list1 = new List<Guid>();

            #region ClaimResponse
            for (int i = 0; i < dsClaimResponses.Tables["ClaimResponse"].Rows.Count; i++)
                {
                    drError = dsClaimResponses.Tables["ClaimResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvSubmitTreatmentResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvSubmitCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";

                    if (dvFKMessages.Count > 0)
                    {
                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != 1)
                        {
                            dvFKMessages[0]["ClaimID"] = drError["ClaimID"];
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["ClaimStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["FKResponseMessage"] = "";
                            if (drError["ClaimAmount"] != DBNull.Value)
                            {
                                dvFKMessages[0]["ClaimAmountResult"] = drError["ClaimAmount"];
                            }
                            dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SEClaimMessageID"];
                            dvFKMessages[0]["Submitted"] = 1;
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                            for (int j = 0; j < dvFKITems.Count; j++)
                            {
                                dvFKITems[j]["SubmitResult"] = "A";
                                dvFKITems[j]["SubmitResultComment"] = "";
                            }
                            for (int j = 0; j < dvSubmitTreatmentResponse.Count; j++)
                            {
                                dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"] + " and ItemID = " + dvSubmitTreatmentResponse[j]["ItemID"];
                                if (dvFKITems.Count > 0)
                                {
                                    dvFKITems[0]["SubmitResult"] = dvSubmitTreatmentResponse[j]["ItemStatus"];
                                    dvFKITems[0]["SubmitResultComment"] += Functions.NotDBNullString(dvSubmitTreatmentResponse[j]["ReimbursementComment"]);
                                }
                            }
                        }

                        if (dvSubmitCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvSubmitCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] += dvSubmitCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        list1.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region FkMessagesMessages
            for (int i = 0; i < dsFKMessagesMessages.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
                {
                    drError = dsFKMessagesMessages.Tables["PreAssessmentClaimResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvPreAssessmentTreatmentResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvPreAssessmentCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        if (dvPreAssessmentTreatmentResponse.Count > 0 &&
                            Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != 1)
                        {
                            dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SEClaimMessageID"];
                            dvFKMessages[0]["ClaimID"] = drError["ClaimID"];
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["ClaimStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["Submitted"] = 1;
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                            for (int j = 0; j < dvPreAssessmentTreatmentResponse.Count; j++)
                            {
                                dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"] + " and ItemID = " + dvPreAssessmentTreatmentResponse[j]["ItemID"];
                                if (dvFKITems.Count > 0 && Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != 1)
                                {
                                    dvFKITems[0]["SubmitResult"] = dvPreAssessmentTreatmentResponse[j]["ItemStatus"];
                                    dvFKITems[0]["SubmitResultComment"] += Functions.NotDBNullString(dvPreAssessmentTreatmentResponse[j]["ReimbursementComment"]);
                                }
                            }
                        }
                        if (dvPreAssessmentCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvPreAssessmentCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] += dvPreAssessmentCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        list1.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
            #endregion

            #region FKMessagesSTB
            for (int i = 0; i < dsClaimSTBResponses.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
                {
                    drError = dsClaimSTBResponses.Tables["PreAssessmentSTBResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvStbCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != 1)
                        {
                            dvFKMessages[0]["ClaimID"] = drError["PatientSTBId"];
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["PatientSTBStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["Submitted"] = 1;
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                        }
                        if (dvStbCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvStbCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] += dvStbCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        list1.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region Error
            drError = null;
                for (int i = 0; i < dsErrors.Tables["ErrorResponse"].Rows.Count; i++)
                {
                    drError = dsErrors.Tables["ErrorResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        dvFKITems.RowFilter = "SeClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"];

                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != 1)
                        {
                            dvFKMessages[0]["FkResponseMessage"] = drError["ErrorText"];
                            dvFKMessages[0]["FKResponse"] = FKResponseResultType.NotOk;
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            if (Functions.NotDBNullString(drError["ErrorCode"]) == "002")
                            {
                                dvFKMessages[0]["Submitted"] = 0;
                                dvFKMessages[0]["SubmittedDate"] = DBNull.Value;
                                dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                                dvFKMessages[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                            }
                            if (Functions.NotDBNullString(drError["ErrorCode"]) == "004")
                            {
                                dvFKMessages[0]["FKResponse"] = FKResponseResultType.FKInternalError;
                            }
                            for (int j = 0; j < dvFKITems.Count; j++)
                            {
                                dvFKITems[j]["SubmitResult"] = "D";
                                dvFKITems[j]["SubmitResultComment"] = drError["ErrorText"];
                            }
                        }
                        list1.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region AttachmentResponse
            drError = null;
                for (int i = 0; i < dsAttachmentResponses.Tables["AttachmentResponse"].Rows.Count; i++)
                {
                    drError = dsAttachmentResponses.Tables["AttachmentResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        dvFKITems.RowFilter = "SeClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"];

                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != 1)
                        {
                            dvFKMessages[0]["FKResponse"] = FKResponseResultType.NotOk;
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            for (int j = 0; j < dvFKITems.Count; j++)
                            {
                                dvFKITems[j]["SubmitResult"] = "D";
                                dvFKITems[j]["SubmitResultComment"] = "Error in ProcessClaim";
                            }
                        }
                        Guid guid = new Guid(drError["RequestID"].ToString());
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        var fileMan = new FileController();
                        fileMan.SetTransactionContext(trans);
                        fileMan.RegisterFKFileItemResponse(guid, int.Parse(dvFKMessages[0]["SeClaimMessageID"].ToString()), 2, 1000);
                        list1.Add(guid);
                    }
                }
                #endregion

            try
                {
                    if (dsFKMessages.HasChanges())
                    {
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        UpdateSeClaimMessageTable_V5(ref conn, ref trans, ref dsFKMessages);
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
                    return dsFKMessages;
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

            public DataSet ProcessClaimResponses_V5(int businessID, string clinicID)
            {
                TandenFetcher atb = new TandenFetcher { LoginInfo = LoginInfo };
                TandenModifier atm = new TandenModifier { LoginInfo = LoginInfo };

                SqlTransaction trans = null;
                SqlConnection conn = null;

                DataSet dsClaimResponses = GetSubmitClaimResponse_V5(businessID);

                DataSet dsFKMessages = GetUnHandledClaimMessageByClinicID_V5(clinicID);
                DataSet dsFKMessagesMessages = GetPreAssessmentClaimResponse_V5(businessID);
                DataSet dsClaimSTBResponses = GetPreAssessmentSTBResponse_V5(businessID);
                DataSet dsErrors = GetErrorResponse_V5(businessID);
                DataSet dsAttachmentResponses = GetAttachmentResponse_V5(businessID);
                DataSet dsSentAttachments = GetSentAttachments_V5(businessID);

                DataView dvFKMessages = new DataView(dsFKMessages.Tables["SeClaimMessage"]);
                DataView dvFKITems = new DataView(dsFKMessages.Tables["SeClaimMessagetreatments"]);
                DataView dvSubmitTreatmentResponse = new DataView(dsClaimResponses.Tables["ItemResult"]);
                DataView dvPreAssessmentTreatmentResponse = new DataView(dsFKMessagesMessages.Tables["ItemResult"]);
                DataView dvSubmitCommentaryResponse = new DataView(dsClaimResponses.Tables["CommentaryDetail"]);
                DataView dvPreAssessmentCommentaryResponse = new DataView(dsFKMessagesMessages.Tables["CommentaryDetail"]);
                DataView dvStbCommentaryResponse = new DataView(dsClaimSTBResponses.Tables["CommentaryDetail"]);

                DataRow drError = null;
                List<Guid> list1 = new List<Guid>();

            #region ClaimResponse
            for (int i = 0; i < dsClaimResponses.Tables["ClaimResponse"].Rows.Count; i++)
                {
                    drError = dsClaimResponses.Tables["ClaimResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvSubmitTreatmentResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvSubmitCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";

                    if (dvFKMessages.Count > 0)
                    {
                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != 1)
                        {
                            dvFKMessages[0]["ClaimID"] = drError["ClaimID"];
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["ClaimStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["FKResponseMessage"] = "";
                            if (drError["ClaimAmount"] != DBNull.Value)
                            {
                                dvFKMessages[0]["ClaimAmountResult"] = drError["ClaimAmount"];
                            }
                            dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SEClaimMessageID"];
                            dvFKMessages[0]["Submitted"] = 1;
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                            for (int j = 0; j < dvFKITems.Count; j++)
                            {
                                dvFKITems[j]["SubmitResult"] = "A";
                                dvFKITems[j]["SubmitResultComment"] = "";
                            }
                            for (int j = 0; j < dvSubmitTreatmentResponse.Count; j++)
                            {
                                dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"] + " and ItemID = " + dvSubmitTreatmentResponse[j]["ItemID"];
                                if (dvFKITems.Count > 0)
                                {
                                    dvFKITems[0]["SubmitResult"] = dvSubmitTreatmentResponse[j]["ItemStatus"];
                                    dvFKITems[0]["SubmitResultComment"] += Functions.NotDBNullString(dvSubmitTreatmentResponse[j]["ReimbursementComment"]);
                                }
                            }
                        }

                        if (dvSubmitCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvSubmitCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] +=
                                    dvSubmitCommentaryResponse[j]["Commentary"] +
                                    Environment.NewLine;
                            }
                        }
                        list1.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region FkMessagesMessages
            for (int i = 0; i < dsFKMessagesMessages.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
                {

                    drError = dsFKMessagesMessages.Tables["PreAssessmentClaimResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvPreAssessmentTreatmentResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvPreAssessmentCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        if (dvPreAssessmentTreatmentResponse.Count > 0 &&
                            Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != 1)
                        {
                            dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SEClaimMessageID"];
                            dvFKMessages[0]["ClaimID"] = drError["ClaimID"];
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["ClaimStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["Submitted"] = 1;
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                            for (int j = 0; j < dvPreAssessmentTreatmentResponse.Count; j++)
                            {
                                dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"] + " and ItemID = " + dvPreAssessmentTreatmentResponse[j]["ItemID"];
                                if (dvFKITems.Count > 0 && Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != 1)
                                {
                                    dvFKITems[0]["SubmitResult"] = dvPreAssessmentTreatmentResponse[j]["ItemStatus"];
                                    dvFKITems[0]["SubmitResultComment"] += Functions.NotDBNullString(dvPreAssessmentTreatmentResponse[j]["ReimbursementComment"]);
                                }
                            }
                        }
                        if (dvPreAssessmentCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvPreAssessmentCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] += dvPreAssessmentCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        list1.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region FKMessagesSTB
            for (int i = 0; i < dsClaimSTBResponses.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
                {
                    drError = dsClaimSTBResponses.Tables["PreAssessmentSTBResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvStbCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != 1)
                        {
                            dvFKMessages[0]["ClaimID"] = drError["PatientSTBId"];
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["PatientSTBStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["Submitted"] = 1;
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                        }
                        if (dvStbCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvStbCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] += dvStbCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        list1.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region Error
            drError = null;
                for (int i = 0; i < dsErrors.Tables["ErrorResponse"].Rows.Count; i++)
                {
                    drError = dsErrors.Tables["ErrorResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        dvFKITems.RowFilter = "SeClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"];

                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != 1)
                        {
                            dvFKMessages[0]["FkResponseMessage"] = drError["ErrorText"];
                            dvFKMessages[0]["FKResponse"] = FKResponseResultType.NotOk;
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            if (Functions.NotDBNullString(drError["ErrorCode"]) == "002")
                            {
                                dvFKMessages[0]["Submitted"] = 0;
                                dvFKMessages[0]["SubmittedDate"] = DBNull.Value;
                                dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                                dvFKMessages[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                            }
                            if (Functions.NotDBNullString(drError["ErrorCode"]) == "004")
                            {
                                dvFKMessages[0]["FKResponse"] = FKResponseResultType.FKInternalError;
                            }
                            for (int j = 0; j < dvFKITems.Count; j++)
                            {
                                dvFKITems[j]["SubmitResult"] = "D";
                                dvFKITems[j]["SubmitResultComment"] = Functions.NotDBNullString(drError["ErrorText"]);
                            }
                        }
                        list1.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region AttachmentResponse

            DataRow drFKError = null;
                for (int i = 0; i < dsAttachmentResponses.Tables["AttachmentResponse"].Rows.Count; i++)
                {
                    drFKError = dsAttachmentResponses.Tables["AttachmentResponse"].Rows[i];
                    list1.Add(new Guid(drFKError["RequestID"].ToString()));
                }
            #endregion

            #region handle AttachementResponse

            DataRow drFKResponseMessage = null;

                DataView dv = new DataView(dsSentAttachments.Tables[0]);

                for (int i = 0; i < dsErrors.Tables["ErrorResponse"].Rows.Count; i++)
                {
                    drFKResponseMessage = dsErrors.Tables["ErrorResponse"].Rows[i];

                    dv.RowFilter = "RequestID = '" + drFKResponseMessage["RequestID"] + "'";

                    if (dv.Count > 0)
                    {
                        int errorCode = Convert.ToInt32(drFKResponseMessage["ErrorCode"]);

                        Guid guid = new Guid(dv[0]["RequestID"].ToString());

                        var fileMan = new FileController();
                        fileMan.SetTransactionContext(trans);
                        fileMan.RegisterFKFileItemResponse(guid, int.Parse(dv[0]["SeClaimMessage_SeClaimMessageID"].ToString()), errorCode);
                        list1.Add(guid);

                    }
                }
            #endregion


            try
                {
                    if (dsFKMessages.HasChanges())
                    {
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        UpdateSeClaimMessageTable_V5(ref conn, ref trans, ref dsFKMessages);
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
                    return dsFKMessages;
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
    }
}
