/*
 * Reads a business's stored, unhandled response messages and turns them into result DataSets, one
 * for contract (subscription) responses and one for claim and reversal responses. Each stored
 * row's XMLMessage bytes are deserialized with a BinaryFormatter, then passed through
 * GetMessageResponseType_V8, which lifts any older message version step by step to the V8 shape.
 * The V8 Item's exact runtime type then decides which row-building helper gets the message; other
 * types are skipped. Both public methods create their result tables first, so the helpers and the
 * callers see the same schema even when no message matches.
 */
using System;
using System.Data;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using System.IO;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade
    {
         /// <summary>
         /// Returns one ContractResponse table and one CommentaryDetails table for the business's
         /// unhandled subscription messages. With no such messages it returns both tables with no
         /// rows.
         /// </summary>
         public DataSet GetDentalCareContractResponse_V8(int businessID)
         {

            var Tf = new TandenFetcher { LoginInfo = LoginInfo };

            MemoryStream myMemoryStream = null;
            object MessageResponseObject = null;
            TandenV8.GetMessageResponseType MessageResponse = null;

            TandenV8.SubscriptionDentalCareNotificationResponse5Type subscriptionResponse5;

            // Only Subscription-type messages are fetched. The loop below reads the
            // SeFKResponseMessage table, its XMLMessage byte column and its ReceivedTime column
            // from this result.
            DataSet dsMessages = Tf.GetUnhandeledMessagesByBusinessID_V3(businessID, OPUS.Main.FKResoponseType.Subscription);
            var ds = new DataSet();
            // The schema is built before the loop, so the returned DataSet always has these
            // columns, whether or not any message was added.
            ds.Tables.Add(new DataTable("ContractResponse"));
            ds.Tables["ContractResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ContractResponse"].Columns.Add("ContractID", typeof(long));
            ds.Tables["ContractResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            ds.Tables["ContractResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
            ds.Tables["ContractResponse"].Columns.Add("RfrID", typeof(long));
            ds.Tables["ContractResponse"].Columns.Add("RfrStatus", typeof(int));

            ds.Tables.Add(new DataTable("CommentaryDetails"));
            ds.Tables["CommentaryDetails"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["CommentaryDetails"].Columns.Add("Id", typeof(int));
            ds.Tables["CommentaryDetails"].Columns.Add("Code", typeof(int));
            ds.Tables["CommentaryDetails"].Columns.Add("Commentary", typeof(string));

            for (int n = 0; n < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; n++)
            {
                var Serializer = new XmlSerializer(typeof(TandenV8.GetMessageResponseType));
                // The binder is set on every formatter, so type resolution during deserialization
                // goes through it rather than the formatter's default lookup.
                var binFormatter = new BinaryFormatter
                {
                    Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder()
                };
                // The column holds BinaryFormatter bytes, not XML text, despite its name. A DBNull
                // value fails the byte[] cast.
                myMemoryStream = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[n]["XMLMessage"]);

                MessageResponseObject = binFormatter.Deserialize(myMemoryStream);
                myMemoryStream.Close();

                // Stored messages may come from older proxy versions. The conversion chain yields
                // a V8 object, so the type checks below only need V8 types.
                MessageResponse = GetMessageResponseType_V8(MessageResponseObject);

                // The check is an exact type match, so a derived type would not match. A null Item
                // throws here.
                if (MessageResponse.Item.GetType() == typeof(TandenV8.SubscriptionDentalCareNotificationResponse5Type))
                {
                    subscriptionResponse5 = (TandenV8.SubscriptionDentalCareNotificationResponse5Type)MessageResponse.Item;
                    // The time comes from the stored row, not from the message, so it is when the
                    // message was saved locally.
                    DateTime receivedTime = (DateTime)dsMessages.Tables["SeFKResponseMessage"].Rows[n]["ReceivedTime"];
                    AddDentalCareContractResponseV5_V8(subscriptionResponse5, ds, receivedTime);
                }

            }
            
            return ds;

        }

        /// <summary>
        /// Upgrades a deserialized response of any version from V2 to V8. A V8 object passes
        /// through unchanged.
        /// </summary>
        private TandenV8.GetMessageResponseType GetMessageResponseType_V8(
            object messageResponseObject)
        {
            // These are separate ifs rather than else-ifs, so one object cascades through every
            // later step. For example, a V5 response skips the first three checks, then goes V5 to
            // V6, V6 to V7 and V7 to V8. Reordering the checks would stop the cascade partway.
            if (messageResponseObject.GetType() == typeof(TandenV2.GetMessageResponseType))
            {
                messageResponseObject =
                    (TandenV3.GetMessageResponseType)(TandenV2.GetMessageResponseType)messageResponseObject;
            }
            if (messageResponseObject.GetType() == typeof(TandenV3.GetMessageResponseType))
            {
                messageResponseObject =
                    (TandenV4.GetMessageResponseType)(TandenV3.GetMessageResponseType)messageResponseObject;
            }
            if (messageResponseObject.GetType() == typeof(TandenV4.GetMessageResponseType))
            {
                messageResponseObject =
                    (TandenV5.GetMessageResponseType)(TandenV4.GetMessageResponseType)messageResponseObject;
            }
            if (messageResponseObject.GetType() == typeof(TandenV5.GetMessageResponseType))
            {
                messageResponseObject =
                    (TandenV6.GetMessageResponseType)(TandenV5.GetMessageResponseType)messageResponseObject;
            }
            if (messageResponseObject.GetType() == typeof(TandenV6.GetMessageResponseType))
            {
                messageResponseObject =
                    (TandenV7.GetMessageResponseType)(TandenV6.GetMessageResponseType)messageResponseObject;
            }
            if (messageResponseObject.GetType() == typeof(TandenV7.GetMessageResponseType))
            {
                messageResponseObject =
                    (TandenV8.GetMessageResponseType)(TandenV7.GetMessageResponseType)messageResponseObject;
            }
            // An object that is none of the V2 to V8 response types reaches this cast unchanged
            // and throws InvalidCastException.
            return (TandenV8.GetMessageResponseType)messageResponseObject;
        }

        /// <summary>
        /// Collects claim and reversal responses for one request. It returns a ClaimResponse, an
        /// ItemResult and a CommentaryDetail table, filled by the AddClaimResponseRow_V8 overloads.
        /// </summary>
        public DataSet GetSubmitClaimResponse_V8(int businessID, Guid requestID)
        {
            TandenFetcher Tf = new TandenFetcher { LoginInfo = LoginInfo };

            MemoryStream myMemoryStream = null;
            object MessageResponseObject = null;

            TandenV8.GetMessageResponseType MessageResponse = null;

            TandenV8.ClaimResponseType Response1 = null;
            TandenV8.ReverseClaimResponseType Response2 = null;
            TandenV8.ReverseClaimResponse2Type Response3 = null;
            TandenV8.SubmitClaimResponse3Type Response4 = null;
            TandenV8.SubmitClaimResponse4Type Response5 = null;
            TandenV8.SubmitClaimResponse5Type Response6 = null;
            TandenV8.SubmitClaimResponse6Type Response7 = null;

            // Only these three stored kinds are fetched. Submit-claim responses of versions 3 to 6
            // are matched below, so they must be stored under the Claim kind to be read here.
            var messageList = new System.Collections.Generic.List<OPUS.Main.FKResoponseType>();
            messageList.Add(OPUS.Main.FKResoponseType.Claim);
            messageList.Add(OPUS.Main.FKResoponseType.ReverseClaim);
            messageList.Add(OPUS.Main.FKResoponseType.ReverseClaim2);

            // Unlike the contract method, this fetch is also filtered by requestID, so only
            // messages for that one request come back.
            var dsMessages = Tf.GetUnhandeledMessagesByBusinessID_V3(businessID, messageList, requestID);
            var ds = new DataSet();

            // ItemResult and CommentaryDetail are created alongside ClaimResponse, so every
            // overload receives a DataSet that already has all three tables.
            ds.Tables.Add(new DataTable("ClaimResponse"));
            ds.Tables.Add(new DataTable("ItemResult"));

            ds.Tables["ClaimResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimID", typeof(string));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
            ds.Tables["ClaimResponse"].Columns.Add("MunicipalAmount", typeof(decimal));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimStatus", typeof(string));
            ds.Tables["ClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            ds.Tables["ItemResult"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
            ds.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(string));
            ds.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(string));
            ds.Tables["ItemResult"].Columns.Add("Ste", typeof(bool));
            ds.Tables.Add(new DataTable("CommentaryDetail"));
            ds.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                ds.Tables["ClaimResponse"].NewRow();

                var Serializer = new XmlSerializer(typeof(TandenV8.GetMessageResponseType));
                var binFormatter = new BinaryFormatter
                {
                    Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder()
                };
                myMemoryStream = new System.IO.MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                MessageResponseObject = binFormatter.Deserialize(myMemoryStream);
                myMemoryStream.Close();

                MessageResponse = GetMessageResponseType_V8(MessageResponseObject);

                // Each branch below compares the exact runtime type and casts Item to it. Only one
                // overload runs per message, and an Item of any other type adds nothing.
                if (MessageResponse != null)
                {
                    if (MessageResponse.Item.GetType() == typeof(TandenV8.ClaimResponseType))
                    {
                        Response1 = (TandenV8.ClaimResponseType)MessageResponse.Item;
                        // The whole stored row is passed along, not only the parsed response, so
                        // the overload can read values held outside the message. ReceivedTime is
                        // one such value.
                        AddClaimResponseRow_V8(ref ds, Response1, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                    }
                    else if (MessageResponse.Item.GetType() == typeof(TandenV8.ReverseClaimResponseType))
                    {
                        Response2 = (TandenV8.ReverseClaimResponseType)MessageResponse.Item;
                        AddClaimResponseRow_V8(ref ds, Response2, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                    }
                    else if (MessageResponse.Item.GetType() == typeof(TandenV8.ReverseClaimResponse2Type))
                    {
                        Response3 = (TandenV8.ReverseClaimResponse2Type)MessageResponse.Item;
                        AddClaimResponseRow_V8(ref ds, Response3, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                    }
                    else if (MessageResponse.Item.GetType() == typeof(TandenV8.SubmitClaimResponse3Type))
                    {
                        Response4 = (TandenV8.SubmitClaimResponse3Type)MessageResponse.Item;
                        AddClaimResponseRow_V8(ref ds, Response4, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                    }
                    else if (MessageResponse.Item.GetType() == typeof(TandenV8.SubmitClaimResponse4Type))
                    {
                        Response5 = (TandenV8.SubmitClaimResponse4Type)MessageResponse.Item;
                        AddClaimResponseRow_V8(ref ds, Response5, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                    }
                    else if (MessageResponse.Item.GetType() == typeof(TandenV8.SubmitClaimResponse5Type))
                    {
                        Response6 = (TandenV8.SubmitClaimResponse5Type)MessageResponse.Item;
                        AddClaimResponseRow_V8(ref ds, Response6, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                    }
                    else if (MessageResponse.Item.GetType() == typeof(TandenV8.SubmitClaimResponse6Type))
                    {
                        Response7 = (TandenV8.SubmitClaimResponse6Type)MessageResponse.Item;
                        AddClaimResponseRow_V8(ref ds, Response7, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                    }
                }

                // All seven locals are cleared after each message, so no response from an earlier
                // iteration is still held when the next message is handled.
                Response1 = null;
                Response4 = null;
                Response5 = null;
                Response6 = null;
                Response7 = null;
                Response2 = null;
                Response3 = null;

            }

            // Every table keeps the rows the overloads added, since ds is passed by ref and
            // returned as is.
            return ds;

        }
    }
}
