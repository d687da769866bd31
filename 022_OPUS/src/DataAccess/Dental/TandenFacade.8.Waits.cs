// Members moved unchanged out of TandenFacade.8.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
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
        private short GetFKResponseResultType_V8(string s)
        {
            switch (s.Trim().ToUpper())
            {
                case "A":
                case "1":
                    return (short)FKResponseResultType.Ok;
                case "D":
                case "2":
                    return (short)FKResponseResultType.NotOk;
                case "3":
                    return (short)FKResponseResultType.PartOk;
                case "P":
                    return (short)FKResponseResultType.TechnicalError;
                case "M":
                    return (short)FKResponseResultType.FKInternalError;
                case "S":
                    return (short)FKResponseResultType.PreAssessmentDenied;
                case "L":
                    return (short)FKResponseResultType.PreAssessmentOk;
                default: return 0;
            }
        }

        public DataSet ProcessClaimResponses_V8(int businessID, string clinicID, Guid requestID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;
            SqlTransaction transAction = null;
            SqlConnection connection = null;

            DataSet dsSubmitResponse = GetSubmitClaimResponse_V8(businessID, requestID);
            DataSet dsClaimMessages = GetUnHandledClaimMessageByClinicID_V8(clinicID);
            DataSet dsPreAssessmentResponse = GetPreAssessmentClaimResponse_V8(businessID, requestID);
            DataSet dsPreAssessmentSTBResponse = GetPreAssessmentSTBResponse_V8(businessID, requestID);
            DataSet dsErrorResponse = GetErrorResponse_V8(businessID, requestID);
            DataSet dsAttachmentResponse = GetAttachmentResponse_V8(businessID, requestID);
            DataView dvClaimMessages = new DataView(dsClaimMessages.Tables["SeClaimMessage"]);
            DataView dvClaimMessageTreatmentsMessages = new DataView(dsClaimMessages.Tables["SeClaimMessagetreatments"]);
            DataView dvSubmitResponse = new DataView(dsSubmitResponse.Tables["ItemResult"]);
            DataView dvPreAssessmentResponse = new DataView(dsPreAssessmentResponse.Tables["ItemResult"]);
            DataView dvSubmitResponseCommentary = new DataView(dsSubmitResponse.Tables["CommentaryDetail"]);
            DataView dvPreAssessmentResponseCommentary = new DataView(dsPreAssessmentResponse.Tables["CommentaryDetail"]);
            DataView dvPreAssessmentSTBResponseCommentary = new DataView(dsPreAssessmentSTBResponse.Tables["CommentaryDetail"]);
            DataRow drSubmitResponse = null;

            List<Guid> RequestList = new List<Guid>();

            // Update Results for submitted claims
            for (int i = 0; i < dsSubmitResponse.Tables["ClaimResponse"].Rows.Count; i++)
            {
                drSubmitResponse = dsSubmitResponse.Tables["ClaimResponse"].Rows[i];
                dvClaimMessages.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                dvSubmitResponse.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                dvSubmitResponseCommentary.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                if (dvClaimMessages.Count > 0)
                {
                    //Check if not already handled
                    //This happens if someone has clicked button 2x.
                    if (Functions.NotDBNullInt(dvClaimMessages[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.Ok)
                    {
                        dvClaimMessages[0]["ClaimID"] = drSubmitResponse["ClaimID"];
                        dvClaimMessages[0]["FKResponse"] = GetFKResponseResultType_V8(drSubmitResponse["ClaimStatus"].ToString());
                        dvClaimMessages[0]["FKResponseDate"] = drSubmitResponse["ReceivedTime"];
                        dvClaimMessages[0]["FKResponseMessage"] = "";
                        if (drSubmitResponse["ClaimAmount"] != DBNull.Value) dvClaimMessages[0]["ClaimAmountResult"] = drSubmitResponse["ClaimAmount"];
                        dvClaimMessageTreatmentsMessages.RowFilter = "SEClaimMessage_ID = " + dvClaimMessages[0]["SEClaimMessageID"].ToString();
                        dvClaimMessages[0]["Submitted"] = 1;
                        if (dvClaimMessages[0]["SubmittedDate"] == DBNull.Value) dvClaimMessages[0]["SubmittedDate"] = drSubmitResponse["ReceivedTime"];

                        // Set empty result in treatments
                        for (int j = 0; j < dvClaimMessageTreatmentsMessages.Count; j++)
                        {
                            dvClaimMessageTreatmentsMessages[j]["SubmitResult"] = "A";
                            dvClaimMessageTreatmentsMessages[j]["SubmitResultComment"] = "";
                        }

                        // Set values in treatments
                        for (int j = 0; j < dvSubmitResponse.Count; j++)
                        {
                            dvClaimMessageTreatmentsMessages.RowFilter = "SEClaimMessage_ID = " + dvClaimMessages[0]["SeClaimMessageID"].ToString() + " and ItemID = " + dvSubmitResponse[j]["ItemID"];
                            if (dvClaimMessageTreatmentsMessages.Count > 0)
                            {
                                dvClaimMessageTreatmentsMessages[0]["SubmitResult"] = dvSubmitResponse[j]["ItemStatus"];
                                //The comment to the result of the reimbursement for the treatment. E.g. a text R (for the status Rejected) / RejectReason code / message.
                                dvClaimMessageTreatmentsMessages[0]["SubmitResultComment"] += Functions.NotDBNullString(dvSubmitResponse[j]["ReimbursementComment"]);
                            }
                        }
                    }
                    // Set values in Claim
                    if (dvSubmitResponseCommentary.Count > 0)
                    {
                        for (int j = 0; j < dvSubmitResponseCommentary.Count; j++)
                        {
                            dvClaimMessages[0]["FKResponseCommentary"] += (dvSubmitResponseCommentary[j]["Commentary"] + System.Environment.NewLine);
                        }
                    }

                    RequestList.Add(new Guid(drSubmitResponse["RequestID"].ToString()));
                }
            }

            // Update Results for PreAssesments
            for (int i = 0; i < dsPreAssessmentResponse.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
            {
                drSubmitResponse = dsPreAssessmentResponse.Tables["PreAssessmentClaimResponse"].Rows[i];
                dvClaimMessages.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                dvPreAssessmentResponse.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                dvPreAssessmentResponseCommentary.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";

                if (dvClaimMessages.Count > 0)
                {
                    if (dvPreAssessmentResponse.Count > 0 && Functions.NotDBNullInt(dvClaimMessages[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.Ok)
                    {
                        dvClaimMessageTreatmentsMessages.RowFilter = "SEClaimMessage_ID = " + dvClaimMessages[0]["SEClaimMessageID"].ToString();
                        dvClaimMessages[0]["ClaimID"] = drSubmitResponse["ClaimID"];
                        dvClaimMessages[0]["FKResponse"] = GetFKResponseResultType_V8(drSubmitResponse["ClaimStatus"].ToString());
                        dvClaimMessages[0]["FKResponseDate"] = drSubmitResponse["ReceivedTime"];
                        dvClaimMessages[0]["Submitted"] = 1;
                        if (dvClaimMessages[0]["SubmittedDate"] == DBNull.Value) dvClaimMessages[0]["SubmittedDate"] = drSubmitResponse["ReceivedTime"];

                        // Set values in treatments
                        for (int j = 0; j < dvPreAssessmentResponse.Count; j++)
                        {
                            dvClaimMessageTreatmentsMessages.RowFilter = "SEClaimMessage_ID = " + dvClaimMessages[0]["SeClaimMessageID"].ToString() + " and ItemID = " + dvPreAssessmentResponse[j]["ItemID"];

                            if (dvClaimMessageTreatmentsMessages.Count > 0 && Functions.NotDBNullInt(dvClaimMessages[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.Ok)
                            {
                                dvClaimMessageTreatmentsMessages[0]["SubmitResult"] = dvPreAssessmentResponse[j]["ItemStatus"];
                                //The comment to the result of the reimbursement for the treatment. E.g. a text R (for the status Rejected) / RejectReason code / message.
                                dvClaimMessageTreatmentsMessages[0]["SubmitResultComment"] += Functions.NotDBNullString(dvPreAssessmentResponse[j]["ReimbursementComment"]);
                            }
                        }

                        // Set commentaries in Claim
                        if (dvPreAssessmentResponseCommentary.Count > 0)
                        {
                            for (int j = 0; j < dvPreAssessmentResponseCommentary.Count; j++)
                            {
                                dvClaimMessages[0]["FKResponseCommentary"] += (dvPreAssessmentResponseCommentary[j]["Commentary"] + System.Environment.NewLine);
                            }
                        }
                    }
                    RequestList.Add(new Guid(drSubmitResponse["RequestID"].ToString()));
                }
            }

            // Update Results for STB PreAssesments
            for (int i = 0; i < dsPreAssessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
            {
                drSubmitResponse = dsPreAssessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows[i];
                dvClaimMessages.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                dvPreAssessmentSTBResponseCommentary.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";

                if (dvClaimMessages.Count > 0)
                {
                    if (Functions.NotDBNullInt(dvClaimMessages[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.Ok)
                    {
                        dvClaimMessages[0]["ClaimID"] = drSubmitResponse["PatientSTBId"];
                        dvClaimMessages[0]["FKResponse"] = GetFKResponseResultType_V8(drSubmitResponse["PatientSTBStatus"].ToString());
                        dvClaimMessages[0]["FKResponseDate"] = drSubmitResponse["ReceivedTime"];
                        dvClaimMessages[0]["Submitted"] = 1;
                        if (dvClaimMessages[0]["SubmittedDate"] == DBNull.Value) dvClaimMessages[0]["SubmittedDate"] = drSubmitResponse["ReceivedTime"];
                    }
                    // Set commentaries in Claim
                    if (dvPreAssessmentSTBResponseCommentary.Count > 0)
                    {
                        for (int j = 0; j < dvPreAssessmentSTBResponseCommentary.Count; j++)
                        {
                            dvClaimMessages[0]["FKResponseCommentary"] += (dvPreAssessmentSTBResponseCommentary[j]["Commentary"] + System.Environment.NewLine);
                        }
                    }
                    RequestList.Add(new Guid(drSubmitResponse["RequestID"].ToString()));
                }
            }

            DataRow drErrorResponse = null;
            for (int i = 0; i < dsErrorResponse.Tables["ErrorResponse"].Rows.Count; i++)
            {
                drErrorResponse = dsErrorResponse.Tables["ErrorResponse"].Rows[i];
                dvClaimMessages.RowFilter = "RequestID = '" + drErrorResponse["RequestID"].ToString() + "'";
                if (dvClaimMessages.Count > 0)
                {
                    dvClaimMessageTreatmentsMessages.RowFilter = "SeClaimMessage_ID = " + dvClaimMessages[0]["SeClaimMessageID"].ToString();
                    if (Functions.NotDBNullInt(dvClaimMessages[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.Ok)
                    {
                        dvClaimMessages[0]["FkResponseMessage"] = drErrorResponse["ErrorText"];
                        dvClaimMessages[0]["FKResponse"] = OPUS.Main.FKResponseResultType.NotOk; 
                        dvClaimMessages[0]["FKResponseDate"] = drErrorResponse["ReceivedTime"];
                        if (Functions.NotDBNullString(drErrorResponse["ErrorCode"]) == "002")
                        {
                            //Resend 
                            dvClaimMessages[0]["Submitted"] = 0;
                            dvClaimMessages[0]["SubmittedDate"] = DBNull.Value;
                            dvClaimMessages[0]["FKResponseDate"] = drErrorResponse["ReceivedTime"];
                            dvClaimMessages[0]["FKResponse"] = OPUS.Main.FKResponseResultType.TechnicalError; //Technical error for correct status handling at recipient
                        }
                        if (Functions.NotDBNullString(drErrorResponse["ErrorCode"]) == "004")
                        {
                            dvClaimMessages[0]["FKResponse"] = OPUS.Main.FKResponseResultType.FKInternalError;
                        }
                        for (int j = 0; j < dvClaimMessageTreatmentsMessages.Count; j++)
                        {
                            dvClaimMessageTreatmentsMessages[j]["SubmitResult"] = "D";
                            dvClaimMessageTreatmentsMessages[j]["SubmitResultComment"] = drErrorResponse["ErrorText"];
                        } 
                    }
                    RequestList.Add(new Guid(drErrorResponse["RequestID"].ToString()));
                }
            }

            DataRow drAttachmentResponse = null;
            for (int i = 0; i < dsAttachmentResponse.Tables["AttachmentResponse"].Rows.Count; i++)
            {
                drAttachmentResponse = dsAttachmentResponse.Tables["AttachmentResponse"].Rows[i];
                dvClaimMessages.RowFilter = "RequestID = '" + drAttachmentResponse["RequestID"].ToString() + "'";
                if (dvClaimMessages.Count > 0)
                {
                    dvClaimMessageTreatmentsMessages.RowFilter = "SeClaimMessage_ID = " + dvClaimMessages[0]["SeClaimMessageID"].ToString();
                    if (Functions.NotDBNullInt(dvClaimMessages[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.Ok)
                    {
                        dvClaimMessages[0]["FKResponse"] = OPUS.Main.FKResponseResultType.NotOk;
                        dvClaimMessages[0]["FKResponseDate"] = drAttachmentResponse["ReceivedTime"];
                        for (int j = 0; j < dvClaimMessageTreatmentsMessages.Count; j++)
                        {
                            dvClaimMessageTreatmentsMessages[j]["SubmitResult"] = "D";
                            dvClaimMessageTreatmentsMessages[j]["SubmitResultComment"] = "Error in ProcessClaim";
                        }
                    }
                    Guid reqID = new Guid(drAttachmentResponse["RequestID"].ToString());

                    connection = new SqlConnection(LoginInfo.ConnectionString);
                    connection.Open();
                    transAction = connection.BeginTransaction();
                    FileController fileController = new FileController();
                    fileController.SetTransactionContext(transAction);
                    fileController.RegisterFKFileItemResponse(reqID, int.Parse(dvClaimMessages[0]["SeClaimMessageID"].ToString()), 2, 1000);

                    RequestList.Add(reqID);
                }
            }

            try
            {
                if (dsClaimMessages.HasChanges())
                {
                    connection = new SqlConnection(LoginInfo.ConnectionString);
                    connection.Open();
                    transAction = connection.BeginTransaction();

                    UpdateSeClaimMessageTable_V8(ref connection, ref transAction, ref dsClaimMessages);

                    tm.SaveHandledFKResponseMessages_V3(ref connection, ref transAction, RequestList);
                    transAction.Commit();
                }
                else
                {
                    connection = new SqlConnection(LoginInfo.ConnectionString);
                    connection.Open();
                    transAction = connection.BeginTransaction();
                    tm.SaveHandledFKResponseMessages_V3(ref connection, ref transAction, RequestList);
                    transAction.Commit();
                }
                return dsClaimMessages;
            }
            catch (Exception ex)
            {
                if (transAction != null)
                {
                    transAction.Rollback();
                }
                throw ex;

            }
        }
    }
}
