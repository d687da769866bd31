// The V7 claim-response fetch that ProcessClaimResponses_V7 (TandenFacade.V7.AttachmentsAndClaimResponses.cs) calls; claimResponseTypes stands in
// TandenFacade.ClaimResponseTypes.cs.
using System;
using System.Data;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Xml.Serialization;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.General;
using OPUS.Main;
using OPUS.BusinessLogic.Helpers;
using V2 = OPUS.DataAccess.Dental.TandenV2;
using V3 = OPUS.DataAccess.Dental.TandenV3;
using V4 = OPUS.DataAccess.Dental.TandenV4;
using V5 = OPUS.DataAccess.Dental.TandenV5;
using V6 = OPUS.DataAccess.Dental.TandenV6;
using V7 = OPUS.DataAccess.Dental.TandenV7;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Appends one ClaimResponse row for a V7 response into ds, plus one ItemResult row for
        /// each failed reimbursement item. ds must already hold both tables with the columns that
        /// GetSubmitClaimResponse_V7 creates. drResponse must carry a DateTime in ReceivedTime,
        /// because the cast fails on DBNull.
        /// </summary>
        private void AddClaimResponseRow_V7(ref System.Data.DataSet ds, V7.ClaimResponseType response, DataRow drResponse)
        {
            DataRow drItemResult = null;
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();
            // requestid must be GUID text, because the Guid constructor throws otherwise; the same
            // value is written to every ItemResult row, and that shared value is what links the
            // items to this claim.
            drClaimResponse["RequestID"] = new System.Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            // Every claim starts as Paid; the status is overwritten further down when the response
            // carries a failed-reimbursement array.
            drClaimResponse["ClaimStatus"] = (int)claimResponseTypes.Paid;
            // A null or empty claim amount is stored as 0 instead of DBNull, so readers of
            // ClaimAmount always get a decimal; non-numeric text makes decimal.Parse throw.
            if (!string.IsNullOrEmpty(response.claimamount))
            {
                drClaimResponse["ClaimAmount"] = decimal.Parse(response.claimamount);
            }
            else
            {
                drClaimResponse["ClaimAmount"] = 0;
            }
            // The row is added before its final status is known; the later ClaimStatus assignment
            // still reaches it because the row is now attached to the table.
            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);
            // Any non-null array switches the status, even one with zero elements. For example,
            // two failed items give two ItemResult rows with status "D" and a claim status of
            // ReimbursementFailed.
            if (response.failedreimbursement != null)
            {
                for (int i = 0; i < response.failedreimbursement.Length; i++)
                {
                    drItemResult = ds.Tables["ItemResult"].NewRow();
                    drItemResult["RequestID"] = new System.Guid(response.requestid);
                    // The item id arrives as text; a non-numeric value makes int.Parse throw, and
                    // nothing here catches it, so the whole fetch stops.
                    drItemResult["ItemID"] = int.Parse(response.failedreimbursement[i].itemid);
                    drItemResult["ItemStatus"] = "D";
                    drItemResult["ReimbursementComment"] = response.failedreimbursement[i].reimbursementcomment;
                    ds.Tables["ItemResult"].Rows.Add(drItemResult);
                }
                drClaimResponse["ClaimStatus"] = (int)claimResponseTypes.ReimbursementFailed;
            }
        }

        /// <summary>
        /// Collects the unhandled claim and reverse-claim messages for a business, optionally
        /// narrowed to one request, and flattens each decoded V7 response into the returned
        /// ClaimResponse and ItemResult tables. Messages that cannot be mapped or match no handled
        /// type add no rows.
        /// </summary>
        public System.Data.DataSet GetSubmitClaimResponse_V7(int businessID, Guid requestID)
        {
            var fetcher = new TandenFetcher();

            MemoryStream ms = null;
            object obj = null;

            V7.GetMessageResponseType GetMessageResponseTypeObject = null;
            V7.ClaimResponseType TandenResponse = null;
            V7.ReverseClaimResponseType ReverseTandenResponse = null;
            V7.ReverseClaimResponse2Type ReverseTandenResponse2 = null;
            V7.SubmitClaimResponse3Type SubmitTandenResponse = null;
            V7.SubmitClaimResponse4Type SubmitTandenResponse4 = null;
            V7.SubmitClaimResponse5Type SubmitTandenResponse5 = null;

            // The fetcher runs its query with the caller's login, so this must be set before
            // GetUnhandeledMessagesByBusinessID_V3.
            fetcher.LoginInfo = this.LoginInfo;

            // Only these three stored message kinds are requested; the type checks below then
            // decide, from the decoded object itself, which V7 response each message holds.
            List<FKResoponseType> responseTypes = new List<FKResoponseType>();
            responseTypes.Add(FKResoponseType.Claim);
            responseTypes.Add(FKResoponseType.ReverseClaim);
            responseTypes.Add(FKResoponseType.ReverseClaim2);

            DataSet dsResponse = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, responseTypes, requestID);
            // The result schema is built by hand. ClaimStatus is a string column, so the enum
            // integer that AddClaimResponseRow_V7 assigns is stored as its text.
            DataSet ws = new DataSet();
            ws.Tables.Add(new DataTable("ClaimResponse"));
            ws.Tables.Add(new DataTable("ItemResult"));
            ws.Tables["ClaimResponse"].Columns.Add("RequestID", typeof(System.Guid));
            ws.Tables["ClaimResponse"].Columns.Add("ClaimID", typeof(String));
            ws.Tables["ClaimResponse"].Columns.Add("ClaimAmount", typeof(Decimal));
            ws.Tables["ClaimResponse"].Columns.Add("MunicipalAmount", typeof(Decimal));
            ws.Tables["ClaimResponse"].Columns.Add("ClaimStatus", typeof(String));
            ws.Tables["ClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            ws.Tables["ItemResult"].Columns.Add("RequestID", typeof(System.Guid));
            ws.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
            ws.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(String));
            ws.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(String));
            ws.Tables.Add(new DataTable("CommentaryDetail"));
            ws.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(System.Guid));
            ws.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            ws.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            ws.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(String));

            // Each row holds one stored message whose XMLMessage column is a binary-serialized
            // object, not XML text.
            for (int i = 0; i < dsResponse.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                BinaryFormatter bf = new BinaryFormatter();
                // A fresh formatter is created per message, with the project binder that maps
                // serialized type names to the types loaded here.
                bf.Binder = new BusinessLogicSerializationBinder();
                ms = new MemoryStream((byte[])dsResponse.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                obj = bf.Deserialize(ms);

                // Maps the deserialized object to a V7 message wrapper; a null result means the
                // row is skipped.
                GetMessageResponseTypeObject = GetMessageResponseType_V7(obj);

                if (GetMessageResponseTypeObject != null)
                {
                    #region ClaimResponse
                    // Exact type comparison: an item whose runtime type is a subclass of, or
                    // differs from, all six listed types falls through every branch and adds
                    // nothing.
                    if (GetMessageResponseTypeObject.Item.GetType() == typeof(V7.ClaimResponseType))
                    {
                        TandenResponse = (V7.ClaimResponseType)GetMessageResponseTypeObject.Item;
                        AddClaimResponseRow_V7(ref ws, TandenResponse, dsResponse.Tables["SeFKResponseMessage"].Rows[i]);

                        ms.Close();
                    }
                    #endregion
                    #region ReverseClaimResponse
                    else if (GetMessageResponseTypeObject.Item.GetType() == typeof(V7.ReverseClaimResponseType))
                    {
                        ReverseTandenResponse = (V7.ReverseClaimResponseType)GetMessageResponseTypeObject.Item;
                        AddClaimResponseRow_V7(ref ws, ReverseTandenResponse, dsResponse.Tables["SeFKResponseMessage"].Rows[i]);

                        ms.Close();
                    }
                    #endregion
                    #region ReverseClaimResponse2
                    else if (GetMessageResponseTypeObject.Item.GetType() == typeof(V7.ReverseClaimResponse2Type))
                    {
                        ReverseTandenResponse2 = (V7.ReverseClaimResponse2Type)GetMessageResponseTypeObject.Item;
                        AddClaimResponseRow_V7(ref ws, ReverseTandenResponse2, dsResponse.Tables["SeFKResponseMessage"].Rows[i]);

                        ms.Close();
                    }
                    #endregion
                    #region SubmitClaimResponse3
                    else if (GetMessageResponseTypeObject.Item.GetType() == typeof(V7.SubmitClaimResponse3Type))
                    {
                        SubmitTandenResponse = (V7.SubmitClaimResponse3Type)GetMessageResponseTypeObject.Item;
                        AddClaimResponseRow_V7(ref ws, SubmitTandenResponse, dsResponse.Tables["SeFKResponseMessage"].Rows[i]);

                        ms.Close();
                    }
                    #endregion
                    #region SubmitClaimResponse4
                    else if (GetMessageResponseTypeObject.Item.GetType() == typeof(V7.SubmitClaimResponse4Type))
                    {
                        SubmitTandenResponse4 = (V7.SubmitClaimResponse4Type)GetMessageResponseTypeObject.Item;
                        AddClaimResponseRow_V7(ref ws, SubmitTandenResponse4, dsResponse.Tables["SeFKResponseMessage"].Rows[i]);

                        ms.Close();
                    }
                    #endregion
                    #region SubmitClaimResponse5
                    else if (GetMessageResponseTypeObject.Item.GetType() == typeof(V7.SubmitClaimResponse5Type))
                    {
                        SubmitTandenResponse5 = (V7.SubmitClaimResponse5Type)GetMessageResponseTypeObject.Item;
                        AddClaimResponseRow_V7(ref ws, SubmitTandenResponse5, dsResponse.Tables["SeFKResponseMessage"].Rows[i]);

                        ms.Close();
                    }
                    #endregion
                }

                // These are cleared so that no decoded response carries over into the next
                // message's iteration.
                TandenResponse = null;
                SubmitTandenResponse = null;
                SubmitTandenResponse4 = null;
                SubmitTandenResponse5 = null;
                ReverseTandenResponse = null;
                ReverseTandenResponse2 = null;
            }
            return ws;
        }

        /// <summary>
        /// Same fetch without a request filter value: it passes Guid.Empty as the request ID.
        /// </summary>
        public System.Data.DataSet GetSubmitClaimResponse_V7(int businessID)
        {
            return GetSubmitClaimResponse_V7(businessID, Guid.Empty);
        }
    }
}
