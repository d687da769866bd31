/*
 * Reads unhandled response messages stored for a business and turns them into DataSets.
 * GetSubmitClaimResponse_V2 asks a TandenFetcher, which carries this facade's LoginInfo, for claim
 * and reverse-claim messages. It binary-deserializes each stored message through
 * BusinessLogicSerializationBinder and passes the inner item to the AddClaimResponseRow_V2
 * overload that matches its type; those overloads fill the ClaimResponse and ItemResult tables.
 * GetDentalCareContractResponse_V2 does the same for subscription messages, but fills one
 * ContractResponse row per message itself. The one-argument overload forwards with Guid.Empty as
 * the request id.
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.IO;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Runtime.Serialization.Formatters.Binary;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using OPUS.General;
using TandenV2 = OPUS.DataAccess.Dental.TandenV2;
using OPUS.DataAccess.Dental.TandenV1;
using System.Collections.Generic;
using OPUS.BusinessLogic.Helpers;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
	public partial class TandenFacade : Base
    {
        public virtual DataSet GetSubmitClaimResponse_V2(int businessID, Guid requestID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();

            MemoryStream stream = null;
            object myObject = null;
            TandenV2.GetMessageResponseType message = null;
            TandenV2.ClaimResponseType claimResponse = null;
            TandenV2.ReverseClaimResponseType reverseClaimResponse = null;
            TandenV2.SubmitClaimResponse2Type submitClaimResponse = null;
            // LoginInfo is copied onto the fetcher before its first query, so the query runs under
            // the same login as this facade.
            tandenFetcher.LoginInfo = this.LoginInfo;

            List<FKResoponseType> responseTypeList = new List<FKResoponseType>();

            responseTypeList.Add(FKResoponseType.Claim);
            responseTypeList.Add(FKResoponseType.ReverseClaim);

            // The result must contain a SeFKResponseMessage table, or the loop's Tables lookup
            // returns null and throws; with no rows, the caller gets the two empty schema tables.
            DataSet status = tandenFetcher.GetUnhandeledMessagesByBusinessID_V2(businessID, responseTypeList, requestID);
            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("ClaimResponse"));
            ds.Tables.Add(new DataTable("ItemResult"));
            ds.Tables["ClaimResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimID", typeof(String));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimStatus", typeof(String));
            ds.Tables["ClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            ds.Tables["ItemResult"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ItemResult"].Columns.Add("ItemID", typeof(Int32));
            ds.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(String));
            ds.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(String));

            DataRow dr = null;
            for (int i = 0; i < status.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                dr = ds.Tables["ClaimResponse"].NewRow();

                XmlSerializer xmlser = new XmlSerializer(typeof(TandenV2.GetMessageResponseType));
                BinaryFormatter binForm = new BinaryFormatter();

                // The binder decides which Type each stored type name resolves to during
                // Deserialize.
                binForm.Binder = new BusinessLogicSerializationBinder();

                // Despite its name, XMLMessage must hold the bytes of a binary-formatted object; a
                // DBNull value fails this byte[] cast.
                stream = new MemoryStream((byte[])status.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                myObject = binForm.Deserialize(stream);
                
                // The type check is an exact match, so a V1 GetMessageResponseType is converted to
                // the V2 type by the double cast, while anything else is cast straight to V2 and
                // throws InvalidCastException if it is not one.
                if (myObject.GetType() == typeof(GetMessageResponseType))
                {
                    message = (TandenV2.GetMessageResponseType)(GetMessageResponseType)myObject;
                }
                else
                {
                message = (TandenV2.GetMessageResponseType)myObject;
                }
                // Dispatch uses the exact runtime type of Item, so a null Item throws here, and
                // any type other than these three fails the SubmitClaimResponse2Type cast in the
                // last branch.
                if (message.Item.GetType() == typeof(TandenV2.ClaimResponseType))
                {
                    claimResponse = (TandenV2.ClaimResponseType)message.Item;

                    // The compiler picks the AddClaimResponseRow_V2 overload from the static type
                    // of the response argument; the DataSet is passed by ref together with the
                    // source message row.
                    this.AddClaimResponseRow_V2(ref ds, claimResponse, status.Tables["SeFKResponseMessage"].Rows[i]);
                    stream.Close();
                }
                else if(message.Item.GetType() == typeof(TandenV2.ReverseClaimResponseType))
                {
                    reverseClaimResponse = (TandenV2.ReverseClaimResponseType)message.Item;
                    this.AddClaimResponseRow_V2(ref ds, reverseClaimResponse, status.Tables["SeFKResponseMessage"].Rows[i]);

                    stream.Close();
                }
                else //Type should be SubmitClaimResponseType
                {
                    submitClaimResponse = (TandenV2.SubmitClaimResponse2Type)message.Item;
                    this.AddClaimResponseRow_V2(ref ds, submitClaimResponse, status.Tables["SeFKResponseMessage"].Rows[i]);

                    stream.Close();
                }

                //Reset
                submitClaimResponse = null;
                claimResponse = null;
                reverseClaimResponse = null;
            }
            return ds;
        }

    }
	public partial class TandenFacade : Base
    {
        public virtual DataSet GetDentalCareContractResponse_V2(int businessID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();

            MemoryStream stream = null;
            object responseMessage = null;
            TandenV2.GetMessageResponseType message = null;
            TandenV2.SubscriptionDentalCareNotificationResponseType response = null;
            tandenFetcher.LoginInfo = this.LoginInfo;
            // This fetcher overload takes a single response type and no request id, so every
            // unhandled subscription message for the business is read.
            DataSet status = tandenFetcher.GetUnhandeledMessagesByBusinessID_V2(businessID, FKResoponseType.Subscription);
            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("ContractResponse"));
            DataRow dr = null;
            ds.Tables["ContractResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ContractResponse"].Columns.Add("ContractID", typeof(Int32));
            ds.Tables["ContractResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            ds.Tables["ContractResponse"].Columns.Add("AtbUsageTotal", typeof(Decimal));
        
            for (int i = 0; i < status.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                dr = ds.Tables["ContractResponse"].NewRow();

                XmlSerializer xmlser = new XmlSerializer(typeof(TandenV2.GetMessageResponseType));
                BinaryFormatter binForm = new BinaryFormatter();

                binForm.Binder = new BusinessLogicSerializationBinder();
                stream = new MemoryStream((byte[])status.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                responseMessage = binForm.Deserialize(stream);

                if (responseMessage.GetType() == typeof(GetMessageResponseType))
                {
                    message = (TandenV2.GetMessageResponseType)(GetMessageResponseType)responseMessage;
                }
                else
                {
                    message = (TandenV2.GetMessageResponseType)responseMessage;
                }

                // The cast is unconditional, so a message whose Item is any other type throws
                // InvalidCastException and stops the whole loop.
                response = (TandenV2.SubscriptionDentalCareNotificationResponseType)message.Item;
						
                stream.Close();
                   

                // Each Parse throws FormatException on bad text. Decimal.Parse uses the current
                // culture, so under en-US "12,50" reads the comma as a group separator and gives
                // 1250, while under sv-SE it gives 12.50.
                dr["RequestID"] = new Guid(response.requestid);
                // "contractID" reaches the "ContractID" column because DataTable column lookup
                // ignores case.
                dr["contractID"] = Int32.Parse(response.contractid);
                dr["AtbUsageTotal"] = Decimal.Parse(response.atbusagetotal);
                // The received time comes from the stored message row, not from the response, and
                // a DBNull there throws on the DateTime cast.
                dr["ReceivedTime"] = (DateTime)status.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                ds.Tables["ContractResponse"].Rows.Add(dr);
            }

            return ds;
        }

    }
	public partial class TandenFacade : Base
    {
        /// <summary>
        /// Gets response messages. Should respond immediately.
        /// </summary>
        /// <returns>DataSet with ClaimResponse and ItemResult tables for current user</returns>
        public virtual DataSet GetSubmitClaimResponse_V2(int businessID)
        {
            // Guid.Empty is passed as the request id, and everything else is left to the
            // two-argument method.
            return GetSubmitClaimResponse_V2(businessID, Guid.Empty);
        }

    }
}
