/*
 * Reads the unhandled claim-response messages stored for a business, deserializes each binary
 * payload and upgrades older message versions to the V4 message type. It then flattens the results
 * into a DataSet of three tables, ClaimResponse, ItemResult and CommentaryDetail, linked by
 * RequestID. Each message's Item is matched by exact runtime type and passed to an
 * AddClaimResponseRow_V4 overload, which appends one ClaimResponse row and any detail rows.
 * UpdateSeClaimMessageTable_V4 writes a dataset back through TandenModifier, using a connection
 * and transaction that the caller opens and owns.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Xml.Serialization;
using System.Web;
using System.Data.Common;
using System.Net;
using SqlClient = System.Data.SqlClient;

using OPUS.General;

using System.Runtime.Caching;

using OpusDataTableNamespace = OPUS.DataAccess.Dental.TandenV3;

using OPUS.DataAccess.Dental.TandenV4;

using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.BusinessLogic.Helpers;



namespace OPUS.DataAccess.Dental
{
    using Main = global::OPUS.Main; // Main.* here means OPUS.Main, not OPUS.DataAccess.Main
    // The claim-response fetch and save that ProcessClaimResponses_V4 (TandenFacade.V4.ProcessClaimResponses.cs) calls.
    public partial class TandenFacade
    {
        /// <summary>
        /// Updates the SE Claim Message in database using given dataset
        /// </summary>
        private bool UpdateSeClaimMessageTable_V4(ref SqlClient.SqlConnection sqlConn, ref SqlClient.SqlTransaction sqlTransaction, ref DataSet ds)
        {
            // A new modifier is created for each call and given this facade's LoginInfo before
            // saving. The caller's connection and transaction are passed straight through, and
            // this method never opens, commits or rolls them back.
            TandenModifier mod = new TandenModifier();
            mod.LoginInfo = this.LoginInfo;
            // The dataset returned by the save replaces the caller's dataset through the ref
            // parameter. The caller therefore ends up holding whatever object the modifier
            // returns, not necessarily the one it passed in.
            ds = mod.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, ds);
            
            // Returns true whenever the save finishes without throwing. Exceptions from the
            // modifier propagate to the caller unchanged.
            return true;
        }

        /// <summary>
        /// Fetches all unhandled responses from Tanden regarding submitted claims
        /// </summary>
        public virtual DataSet GetSubmitClaimResponse_V4(int businessID)
        {
            // Gives the same result shape as the filtered overload. Guid.Empty is handed to the
            // fetcher in place of a specific request id.
            return GetSubmitClaimResponse_V4(businessID, Guid.Empty);
        }

        /// <summary>
        /// Fetches unhandled responses from Tanden regarding submitted claims filtered by request id
        /// </summary>
        public virtual DataSet GetSubmitClaimResponse_V4(int businessID, Guid requestID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            MemoryStream stream = null;
            
            
            object responseData = null;

            GetMessageResponseType messageResponse = null;
            ClaimResponseType claimResponse = null;
            ReverseClaimResponseType reverseClaimResponse = null;
            ReverseClaimResponse2Type reverseClaimResponse2 = null;
            SubmitClaimResponse3Type submitClaimResponse3 = null;
            SubmitClaimResponse4Type submitClaimResponse4 = null;
            
            fetcher.LoginInfo = base.LoginInfo;

            // The fetcher is asked for the Claim, ReverseClaim and ReverseClaim2 message kinds.
            // The dispatch below still checks each payload's own type before adding rows.
            List<Main.FKResoponseType> fkRespTypes = new List<Main.FKResoponseType>();
            fkRespTypes.Add(Main.FKResoponseType.Claim);
            fkRespTypes.Add(Main.FKResoponseType.ReverseClaim);
            fkRespTypes.Add(Main.FKResoponseType.ReverseClaim2);

            // The result must contain a table named SeFKResponseMessage whose rows carry the
            // binary payload in XMLMessage and a ReceivedTime value.
            DataSet dsResponse = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, fkRespTypes, requestID);

            // Callers read the output tables by these exact names. All three tables carry
            // RequestID, so item and commentary rows can be matched back to their claim row.
            DataSet retDataSet = new DataSet();
            retDataSet.Tables.Add(new DataTable("ClaimResponse"));
            retDataSet.Tables.Add(new DataTable("ItemResult"));

            retDataSet.Tables["ClaimResponse"].Columns.Add("RequestID", typeof(Guid));
            retDataSet.Tables["ClaimResponse"].Columns.Add("ClaimID", typeof(string));
            // ClaimAmount stays DBNull for reverse-claim responses, because their overloads in
            // this file set no amount.
            retDataSet.Tables["ClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
            retDataSet.Tables["ClaimResponse"].Columns.Add("ClaimStatus", typeof(string));
            retDataSet.Tables["ClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));


            retDataSet.Tables["ItemResult"].Columns.Add("RequestID", typeof(Guid));
            retDataSet.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
            retDataSet.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(string));
            retDataSet.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(string));

            retDataSet.Tables.Add(new DataTable("CommentaryDetail"));
            retDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            retDataSet.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            retDataSet.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            retDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));


            for (int i = 0; i < dsResponse.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                DataRow row = retDataSet.Tables["ClaimResponse"].NewRow();

                XmlSerializer deSerializer = new XmlSerializer(typeof(GetMessageResponseType));
                BinaryFormatter binaryDSer = new BinaryFormatter();
                // The binder is assigned before Deserialize, so type resolution for the stored
                // payload goes through BusinessLogicSerializationBinder.
                binaryDSer.Binder = new BusinessLogicSerializationBinder();

                // Despite its name, XMLMessage holds BinaryFormatter output. Each row's byte array
                // is read through a fresh stream.
                stream = new MemoryStream((byte[])dsResponse.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                responseData = binaryDSer.Deserialize(stream);

                // A payload stored as V2 is converted to the V3 type here. The next check then
                // catches it and it continues along the V3 path.
                if (responseData.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {//Nothing.... if the stored data are from the older version, just use it because V2 and V3 should be identically quickly now...
                    responseData = (OpusDataTableNamespace.GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)responseData;
                }

                // Uses an exact type comparison. A V3 object, whether stored as V3 or converted
                // from V2, is cast on to the V4 type; any other object is cast directly and so
                // must already be the V4 message type.
                if (responseData.GetType() == typeof(OpusDataTableNamespace.GetMessageResponseType))
                {
                    messageResponse = (GetMessageResponseType)(OpusDataTableNamespace.GetMessageResponseType)responseData;
                }
                else
                {
                    messageResponse = (GetMessageResponseType)responseData;
                }
                

                if (messageResponse != null)
                {
                    // Item is matched by exact runtime type. An Item of any other type adds no row
                    // for this message.
                    if (messageResponse.Item.GetType() == typeof(ClaimResponseType))
                    {
                        claimResponse = (ClaimResponseType)messageResponse.Item;

                        AddClaimResponseRow_V4(ref retDataSet, claimResponse, dsResponse.Tables["SeFKResponseMessage"].Rows[i]);
                        stream.Close();
                    }
                    else if (messageResponse.Item.GetType() == typeof(ReverseClaimResponseType))
                    {
                        reverseClaimResponse = (ReverseClaimResponseType)messageResponse.Item;

                        AddClaimResponseRow_V4(ref retDataSet, reverseClaimResponse, dsResponse.Tables["SeFKResponseMessage"].Rows[i]);
                        stream.Close();
                    }
                    else if (messageResponse.Item.GetType() == typeof(ReverseClaimResponse2Type))
                    {
                        reverseClaimResponse2 = (ReverseClaimResponse2Type)messageResponse.Item;

                        AddClaimResponseRow_V4(ref retDataSet, reverseClaimResponse2, dsResponse.Tables["SeFKResponseMessage"].Rows[i]);
                        stream.Close();
                    }
                    else if (messageResponse.Item.GetType() == typeof(SubmitClaimResponse3Type))
                    {
                        submitClaimResponse3 = (SubmitClaimResponse3Type)messageResponse.Item;

                        AddClaimResponseRow_V4(ref retDataSet, submitClaimResponse3, dsResponse.Tables["SeFKResponseMessage"].Rows[i]);
                        stream.Close();
                    }
                    else if (messageResponse.Item.GetType() == typeof(SubmitClaimResponse4Type))
                    {
                        submitClaimResponse4 = (SubmitClaimResponse4Type)messageResponse.Item;

                        AddClaimResponseRow_V4(ref retDataSet, submitClaimResponse4, dsResponse.Tables["SeFKResponseMessage"].Rows[i]);
                        stream.Close();
                    }
                }



                // These are cleared at the end of every iteration so that no typed response from
                // one message is held over into the next.
                claimResponse = null;
                submitClaimResponse3 = null;
                submitClaimResponse4 = null;
                reverseClaimResponse = null;
                reverseClaimResponse2 = null;

               
                
            }

            // Each message yields at most one ClaimResponse row. When there are no unhandled
            // messages, all three tables are returned empty.
            return retDataSet;
           
        }

        /// <summary>
        /// Handles a reverse-claim response: correctioncaseid becomes ClaimID and status becomes
        /// ClaimStatus, with no amount and no item rows. new Guid throws FormatException if
        /// requestid is not a GUID string. ReceivedTime comes from the stored message row, not from
        /// the payload.
        /// </summary>
        private void AddClaimResponseRow_V4(ref DataSet ds, ReverseClaimResponseType response, DataRow drResponse)
        {
            DataRow row = ds.Tables["ClaimResponse"].NewRow();

            row["RequestID"] = new Guid(response.requestid);
            row["ClaimID"] = response.correctioncaseid;
            row["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            row["ClaimStatus"] = response.status;

            ds.Tables["ClaimResponse"].Rows.Add(row);
        }

        /// <summary>
        /// Adds the same ClaimResponse row as the plain reverse overload, plus commentary. Only
        /// entries whose id is exactly "1" are copied, so commentary ids "1", "2", "1" give two
        /// CommentaryDetail rows. Id is an int column, so the DataRow converts "1" to 1.
        /// </summary>
        private void AddClaimResponseRow_V4(ref DataSet ds, ReverseClaimResponse2Type response, DataRow drResponse)
        {
            DataRow rowCommentDetail = null;

            DataRow row = ds.Tables["ClaimResponse"].NewRow();

            row["RequestID"] = new Guid(response.requestid);
            row["ClaimID"] = response.correctioncaseid;
            row["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            row["ClaimStatus"] = response.status;

            ds.Tables["ClaimResponse"].Rows.Add(row);

            if (response.commentary != null)
            {
                foreach (CommentaryType commentaryType in response.commentary)
                {
                    if (commentaryType.id == "1")
                    {
                        rowCommentDetail = ds.Tables["CommentaryDetail"].NewRow();

                        rowCommentDetail["RequestID"] = new Guid(response.requestid);
                        rowCommentDetail["Id"] = commentaryType.id;
                        rowCommentDetail["Code"] = commentaryType.code;
                        rowCommentDetail["Commentary"] = commentaryType.commentary;

                        ds.Tables["CommentaryDetail"].Rows.Add(rowCommentDetail);
                    }
                }
            }
        }
    }
}
