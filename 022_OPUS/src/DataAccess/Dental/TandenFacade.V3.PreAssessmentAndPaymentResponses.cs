/*
 * Turns stored response messages into DataSets, and resets treated flags for payment
 * specifications. The Get..._V3 methods ask a TandenFetcher, given this facade's LoginInfo, for
 * SeFKResponseMessage rows. They build a DataSet whose tables and columns are fixed in code, and
 * for each row rebuild an object from the XMLMessage bytes with BinaryFormatter and
 * BusinessLogicSerializationBinder. The envelope may be a TandenV2 or TandenV3
 * GetMessageResponseType; V2 envelopes are cast to V3, the Item is cast to the response type the
 * method expects, and its fields are copied into rows keyed by RequestID. Payment specifications
 * share AddPaymentResponseRow_V3, and ResetSeClaimMessageTreated_V3 uses ResetPaymentSpecRow_V3
 * with a TandenModifier.
 */
using System;
using System.Data;
using System.Security.Cryptography;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using OPUS.DataAccess.Dental.TandenV2;

namespace OPUS.DataAccess.Dental
{
    using Main = global::OPUS.Main; // Main.* here means OPUS.Main, not OPUS.DataAccess.Main
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Appends one PaymentSpecificationResponse row and then one ReimbursedClaim row per entry
        /// in response.reimbursedclaim. ds must already hold both tables with the columns built in
        /// GetPaymentSpecificationResponse_V3 or GetPaymentSpecificationByID_V3, or an exception is
        /// thrown. drResponse is the stored message row the response came from, and it supplies the
        /// message GUID, the message ID and the receive time. A null reimbursedclaim array yields
        /// the header row alone.
        /// </summary>
        private void AddPaymentResponseRow_V3(ref DataSet ds, OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type response, DataRow drResponse)
        {
            DataRow dr = ds.Tables["PaymentSpecificationResponse"].NewRow();
            DataRow drRcs = null;

            // DBNull.ToString() yields an empty string, so a missing message GUID makes the Guid
            // constructor throw FormatException here.
            dr["SeFKResponseMessageRequestID"] = new Guid(drResponse["SeFKResponseMessageGUID"].ToString());
            dr["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];


            // requestid must be Guid text such as the hyphenated 36-character form; a null value
            // makes the Guid constructor throw ArgumentNullException.
            dr["RequestID"] = new Guid(response.requestid);
            dr["ClinicID"] = response.clinicid;
            dr["PaymentID"] = response.paymentid;
            dr["TotalAmount"] = response.totalamount;

            dr["IssueDate"] = response.issuedate;

            // The unboxing cast needs ReceivedTime to hold a DateTime; a DBNull value throws
            // InvalidCastException.
            dr["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];

            // The header row is added before the claim loop, so it is already in the table if a
            // claim row later throws.
            ds.Tables["PaymentSpecificationResponse"].Rows.Add(dr);

            if (response.reimbursedclaim != null)
            {
                for (int i = 0; i < response.reimbursedclaim.Length; i++)
                {
                    drRcs = ds.Tables["ReimbursedClaim"].NewRow();
                    // Payment_ID, RequestID and SeFKResponseMessageID repeat the header's values
                    // on every claim row, because no DataRelation ties the two tables and callers
                    // match claims to their payment by these values.
                    drRcs["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
                    drRcs["Payment_ID"] = response.paymentid;
                    drRcs["RequestID"] = new Guid(response.requestid);
                    drRcs["ClaimID"] = response.reimbursedclaim[i].claimid;
                    drRcs["ClaimAmount"] = response.reimbursedclaim[i].claimamount;
                    // Item and originalclaimid are optional; when either is null its column is
                    // left unset and reads as DBNull.
                    if (response.reimbursedclaim[i].Item != null)
                    {
                        drRcs["PatientIdentity"] = response.reimbursedclaim[i].Item;
                    }
                    if (response.reimbursedclaim[i].originalclaimid != null)
                    {
                        drRcs["OriginalClaimID"] = response.reimbursedclaim[i].originalclaimid;
                    }
                    ds.Tables["ReimbursedClaim"].Rows.Add(drRcs);
                }
            }
        }

        /// <summary>
        /// Calls mod.ResetSeClaimMessageTreated_V3 once per reimbursed claim, passing that claim's
        /// claimid. Returns true when there was at least one claim; a null or empty reimbursedclaim
        /// array resets nothing and returns false.
        /// </summary>
        private bool ResetPaymentSpecRow_V3(OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type response, ref TandenModifier mod)
        {
            bool rv = false;

            if (response.reimbursedclaim != null)
            {
                for (int i = 0; i < response.reimbursedclaim.Length; i++)
                {
                    string patientIdent="";

                    mod.ResetSeClaimMessageTreated_V3(patientIdent, response.reimbursedclaim[i].claimid);
                    rv = true;
                }
            }
            return rv;
        }

        /// <summary>
        /// Gets empty CheckPatientResponse3Type element
        /// </summary>
        /// <param name="birthDate">Birthdate (not used)</param>
        /// <returns>A CheckPatientResponse3Type element</returns>
        public virtual OPUS.DataAccess.Dental.TandenV3.CheckPatientResponse3Type GetEmptyPatientResponseType_V3(DateTime birthDate, string orgNo)
        {
            
            // Builds a placeholder response. The high-cost details have a zero amount and all
            // three dates on 1 January 1901, the birthdate is DateTime.MinValue, eligble is false,
            // and atb and subscription are null. The request id is the string form of Guid.Empty,
            // and only orgNo comes from the caller.
            OPUS.DataAccess.Dental.TandenV3.HighCostDetails2Type hc = new OPUS.DataAccess.Dental.TandenV3.HighCostDetails2Type();
            OPUS.DataAccess.Dental.TandenV3.CheckPatientResponse3Type cpr = new OPUS.DataAccess.Dental.TandenV3.CheckPatientResponse3Type();
            hc.amount = Decimal.Zero;
            hc.lasttreatmentdate = new DateTime(1901, 1, 1);
            hc.startdate = new DateTime(1901, 1, 1);
            hc.enddate = new DateTime(1901, 1, 1);
            cpr.atb = null;
            cpr.birthdate = DateTime.MinValue;
            cpr.eligble = false;
            cpr.highcostdetails = hc;

            cpr.organizationnumber = orgNo;
            Guid requestID = Guid.Empty;
            cpr.requestid = requestID.ToString();
            cpr.subscription = null;
            return cpr;
        }

        /// <summary>
        /// Get PreAssessment response V3
        /// </summary>
        /// <param name="requestID">The ME request ID</param>
        /// <returns></returns>
        public virtual DataSet GetPreAssessmentClaimResponse_V3(int businessID, Guid requestID)
        {
            // Reads unhandled PreAssessment messages for the business, passing requestID on to the
            // fetcher, and returns PreAssessmentClaimResponse, ItemResult and CommentaryDetail
            // tables. Rows are added by the AddPAClaimResponseRow_V3 overload that matches the
            // message Item's type, so the columns created here are the ones those overloads can
            // write to. ProcessClaimResponses_V3 reads these three tables by RequestID.
            var fetcher = new TandenFetcher();
            MemoryStream ms = null;
            object obj = null;
            OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType gmrt = null;
            OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimResponse2Type pacr2 = null;
            OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimResponse3Type pacr3 = null;
            fetcher.LoginInfo = LoginInfo;
            DataSet dsMessages = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.PreAssessment, requestID);

            // The DataSet is built fresh on each call; when the fetcher returns no messages, the
            // tables exist with their columns but hold no rows.
            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("PreAssessmentClaimResponse"));
            ds.Tables.Add(new DataTable("ItemResult"));
            ds.Tables["PreAssessmentClaimResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimID", typeof(string));
            ds.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
            ds.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimStatus", typeof(string));
            ds.Tables["PreAssessmentClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            
            ds.Tables["ItemResult"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
            ds.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(string));
            ds.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(string));
            ds.Tables["ItemResult"].Columns.Add("Diagnosis", typeof(int));
            ds.Tables["ItemResult"].Columns.Add("Treatment", typeof(int));
            ds.Tables["ItemResult"].Columns.Add("Tooth", typeof(int));
            ds.Tables["ItemResult"].Columns.Add("Position", typeof(int));
            ds.Tables["ItemResult"].Columns.Add("ObsoleteClaimId", typeof(int));

            ds.Tables.Add(new DataTable("CommentaryDetail"));
            ds.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                ds.Tables["PreAssessmentClaimResponse"].NewRow();
                
                XmlSerializer s = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType));
                BinaryFormatter b = new BinaryFormatter();
                b.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                // XMLMessage holds the BinaryFormatter output of the whole envelope, and the
                // binder set on the formatter decides which Type each serialized type name is
                // bound to.
                ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = b.Deserialize(ms);

                // A V2 envelope becomes the V3 type through an explicit cast, which for these two
                // distinct classes relies on a user-defined conversion; a V3 envelope is used as
                // it is.
                if (obj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {
                    gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)obj);
                }
                else if (obj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType))
                {
                    gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)obj);
                }

                // Only pre-assessment Items of version 2 or 3 add rows; an Item of any other type
                // is passed over without a row.
                if (gmrt != null && gmrt.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimResponse2Type))
                {
                    pacr2 = (OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimResponse2Type)((Object)gmrt.Item);
                    AddPAClaimResponseRow_V3(ref ds, pacr2, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                    ms.Close();
                }
                else if (gmrt != null && gmrt.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimResponse3Type))
                {
                    pacr3 = (OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimResponse3Type)((Object)gmrt.Item);
                    AddPAClaimResponseRow_V3(ref ds, pacr3, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                    ms.Close();
                }
                
                pacr3 = null;

                pacr2 = null;
            }

            return ds;
        }

        public virtual DataSet GetPreAssessmentSTBResponse_V3(int businessID, Guid requestID)
        {
            // Follows the same flow as GetPreAssessmentClaimResponse_V3 for PreAssessmentSTB
            // messages, with AddPASTBResponseRow_V3 writing each response into ds. Unlike that
            // method, every message is expected to carry a PreAssessmentSTBResponse3Type Item, and
            // an Item of another type makes the cast throw InvalidCastException, which fails the
            // whole call.
            var fetcher = new TandenFetcher();
            MemoryStream ms = null;
            object obj = null;
            OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType gmrt = null;
            OPUS.DataAccess.Dental.TandenV3.PreAssessmentSTBResponse3Type pacr = null;
            fetcher.LoginInfo = LoginInfo;
            DataSet dsMessages = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.PreAssessmentSTB, requestID);

            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("PreAssessmentSTBResponse"));
            ds.Tables.Add(new DataTable("ItemResult"));
            ds.Tables["PreAssessmentSTBResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["PreAssessmentSTBResponse"].Columns.Add("ClaimID", typeof(string));
            // PatientSTBId is typed decimal; ProcessClaimResponses_V3 copies it into the claim's
            // ClaimID.
            ds.Tables["PreAssessmentSTBResponse"].Columns.Add("PatientSTBId", typeof(decimal));
            ds.Tables["PreAssessmentSTBResponse"].Columns.Add("PatientSTBStatus", typeof(string));
            ds.Tables["PreAssessmentSTBResponse"].Columns.Add("ValidFrom", typeof(DateTime));
            ds.Tables["PreAssessmentSTBResponse"].Columns.Add("ValidTo", typeof(DateTime));
            ds.Tables["PreAssessmentSTBResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            ds.Tables.Add(new DataTable("CommentaryDetail"));
            ds.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                ds.Tables["PreAssessmentSTBResponse"].NewRow();

                XmlSerializer s = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType));
                BinaryFormatter b = new BinaryFormatter();
                b.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = b.Deserialize(ms);

                // Envelopes of the unqualified GetMessageResponseType type go through a conversion
                // cast; any other object is cast straight to the TandenV3 envelope.
                if (obj.GetType() == typeof(GetMessageResponseType))
                {
                    gmrt = (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)(GetMessageResponseType)obj;
                }
                else
                {
                    gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)obj);
                }

                pacr = (OPUS.DataAccess.Dental.TandenV3.PreAssessmentSTBResponse3Type)((Object)gmrt.Item);
                AddPASTBResponseRow_V3(ref ds, pacr, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                ms.Close();

                pacr = null;
            }

            return ds;
        }

        /// <summary>
        /// Get SubscriptionDentalCareNotification response V3
        /// </summary>
        /// <param name="businessID">The ME business ID</param>
        /// <returns></returns>
        public virtual DataSet GetSubscriptionDentalCareNotificationResponse_V3(int businessID)
        {
            // Reads unhandled Subscription messages for the business with no request filter, and
            // fills the rows inline. Each message gives one
            // SubscriptionDentalCareNotificationResponse row plus one CommentaryDetail row per
            // commentary entry, all keyed by the message's requestid. Every message must carry a
            // SubscriptionDentalCareNotificationResponse3Type Item, or the cast throws
            // InvalidCastException.
            var fetcher = new TandenFetcher();
            MemoryStream ms = null;
            object obj = null;
            OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType gmrt = null;
            OPUS.DataAccess.Dental.TandenV3.SubscriptionDentalCareNotificationResponse3Type sdcnr = null;
            fetcher.LoginInfo = LoginInfo;
            DataSet dsMessages = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.Subscription);

            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("SubscriptionDentalCareNotificationResponse"));
            DataRow dr = null;
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ContractID", typeof(string));
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrId", typeof(int));
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrStatus", typeof(string));
            

            ds.Tables.Add(new DataTable("CommentaryDetail"));
            ds.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                dr = ds.Tables["SubscriptionDentalCareNotificationResponse"].NewRow();

                XmlSerializer s = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType));
                BinaryFormatter b = new BinaryFormatter();
                b.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = b.Deserialize(ms);

                if (obj.GetType() == typeof(GetMessageResponseType))
                {
                    gmrt = (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)(GetMessageResponseType)obj;
                }
                else
                {
                    gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)obj);
                }

                sdcnr = (OPUS.DataAccess.Dental.TandenV3.SubscriptionDentalCareNotificationResponse3Type)((Object)gmrt.Item);
                ms.Close();

                dr["RequestID"] = new Guid(sdcnr.requestid);
                dr["ContractID"] = sdcnr.contractid;
                // An empty totalreimbursementamount is stored as 0. Otherwise decimal.Parse reads
                // it with the current culture, so "12.50" becomes 12.50 where '.' is the decimal
                // separator. A null value is not equal to "" and makes decimal.Parse throw
                // ArgumentNullException.
                if (sdcnr.totalreimbursementamount != "")
                {
                    dr["AtbUsageTotal"] = decimal.Parse(sdcnr.totalreimbursementamount);
                }
                else
                {
                    dr["AtbUsageTotal"] = 0;
                }
                dr["ReceivedTime"] = (DateTime)dsMessages.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                // rfrid arrives as text and must be an integer string: "7" becomes 7, and other
                // text throws FormatException.
                dr["RfrId"] = int.Parse(sdcnr.rfrid);
                dr["RfrStatus"] = sdcnr.rfrstatus;
                ds.Tables["SubscriptionDentalCareNotificationResponse"].Rows.Add(dr);

                // The null check sits in the loop condition, so a missing commentary array adds no
                // rows.
                for (int j = 0; sdcnr.commentary != null && j < sdcnr.commentary.Length; j++)
                {
                    dr = ds.Tables["CommentaryDetail"].NewRow();
                    // Each commentary row repeats the response's requestid so it can be joined to
                    // its parent row.
                    dr["RequestID"] = new Guid(sdcnr.requestid);
                    dr["Id"] = sdcnr.commentary[j].id;
                    dr["Code"] = sdcnr.commentary[j].code;
                    dr["Commentary"] = sdcnr.commentary[j].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(dr);
                }
            }

            return ds;
        }

        public virtual DataSet GetPaymentSpecificationResponse_V3(int businessID)
        {
            // Reads unhandled Payment messages for the business and hands each one to
            // AddPaymentResponseRow_V3; the schema created here supplies every column that helper
            // writes. Each message's Item must be a PaymentSpecificationResponse2Type, or the cast
            // throws InvalidCastException.
            var fetcher = new TandenFetcher();
            MemoryStream ms = null;
            object obj = null;
            OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType gmrt = null;
            OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type psr = null;
            fetcher.LoginInfo = LoginInfo;
            DataSet dsMessages = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.Payment);

            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("PaymentSpecificationResponse"));
            ds.Tables.Add(new DataTable("ReimbursedClaim"));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID", typeof(string));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID", typeof(string));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount", typeof(decimal));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", typeof(DateTime));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            // These two columns point back to the stored message row: its GUID and its numeric ID.
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(Guid));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));

            ds.Tables["ReimbursedClaim"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
            ds.Tables["ReimbursedClaim"].Columns.Add("ClaimID", typeof(string));
            ds.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", typeof(string));
            ds.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", typeof(decimal));
            ds.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity", typeof(string));
            ds.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", typeof(string));

            for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                XmlSerializer s = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType));
                BinaryFormatter b = new BinaryFormatter();
                b.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = b.Deserialize(ms);

                // TandenV2 envelopes are converted by a cast; any other object is taken to be the
                // V3 envelope.
                if (obj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {
                    gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)obj);
                }
                else
                {
                    gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)obj);
                }

                psr = (OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type)((Object)gmrt.Item);
                AddPaymentResponseRow_V3(ref ds, psr, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                ms.Close();

                psr = null;
            }

            return ds;
        }

        public DataSet GetPaymentSpecificationByID_V3(Guid requestID, int SeFKResponseMessageID)
        {
            // Loads one payment specification, either by message ID or by request ID, and returns
            // it in the same two-table shape as GetPaymentSpecificationResponse_V3. Guid.Empty as
            // requestID selects the lookup by SeFKResponseMessageID; any other requestID uses the
            // request lookup, and SeFKResponseMessageID then plays no part.
            var fetcher = new TandenFetcher();
            MemoryStream ms = null;
            OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType gmrt = null;
            object obj = null;
            OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type psr = null;
            fetcher.LoginInfo = LoginInfo;
            DataSet dsMessages = null;
            if (requestID == System.Guid.Empty)
            {
                dsMessages = fetcher.GetPaymentSpecificationByMessageID_V3(SeFKResponseMessageID);
            }
            else
            {
                dsMessages = fetcher.GetPaymentSpecificationByRequestID_V3(requestID);
            }
            

            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("PaymentSpecificationResponse"));
            ds.Tables.Add(new DataTable("ReimbursedClaim"));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID", typeof(string));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID", typeof(string));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount", typeof(decimal));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", typeof(DateTime));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(Guid));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));

            ds.Tables["ReimbursedClaim"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
            ds.Tables["ReimbursedClaim"].Columns.Add("ClaimID", typeof(string));
            ds.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", typeof(string));
            ds.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", typeof(decimal));
            ds.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity", typeof(string));
            ds.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", typeof(string));

            for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                ds.Tables["PaymentSpecificationResponse"].NewRow();

                XmlSerializer s = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType));
                BinaryFormatter b = new BinaryFormatter();
                b.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = b.Deserialize(ms);

                // Three envelope cases are checked: the unqualified GetMessageResponseType and the
                // TandenV2 type are converted by cast, and any other object is cast directly to
                // the V3 envelope.
                if (obj.GetType() == typeof(GetMessageResponseType))
                {
                    gmrt = (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)(GetMessageResponseType)obj;
                }
                else if (obj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {
                    gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)obj);
                }
                else
                {
                    gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)obj);
                }

                psr = (OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type)((Object)gmrt.Item);
                AddPaymentResponseRow_V3(ref ds, psr, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                ms.Close();

                psr = null;
            }
            return ds;
        }

        public bool ResetSeClaimMessageTreated_V3(int seFKResponseID, int faktID)
        {
            // Resets treated state around one payment specification. The dental contract for
            // faktID is reset first. If the message lookup returns at least one SeFkPatientActor
            // row, that row's XMLMessage is rebuilt as a payment specification, each of its
            // reimbursed claims is reset through ResetPaymentSpecRow_V3, and that result is
            // returned. With no row, the claim message is reset by faktID alone and the method
            // returns true.
            bool rv = false;
            OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType gmrt = null;
            OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type psr = null;
            var fetcher = new TandenFetcher();
            MemoryStream ms = null;
            object obj = null;
            fetcher.LoginInfo = LoginInfo;
            var modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            DataSet dsMessages = fetcher.GetSeFKResponseMessageByID_V3(seFKResponseID);
            // This reset runs before the lookup result is examined, so it takes effect in both
            // branches below.
            modifier.ResetSeDentalContractTreated_V3(faktID);

            if (dsMessages.Tables["SeFkPatientActor"].Rows.Count > 0)
            {
                    XmlSerializer s = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType));
                    BinaryFormatter b = new BinaryFormatter();
                    b.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                    // Only Rows[0] is read; any further SeFkPatientActor rows are not processed.
                    ms = new MemoryStream((byte[])dsMessages.Tables["SeFkPatientActor"].Rows[0]["XMLMessage"]);
                    obj = b.Deserialize(ms);

                    if (obj.GetType() == typeof(GetMessageResponseType))
                    {
                        gmrt = (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)(GetMessageResponseType)obj;
                    }
                    else if (obj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                    {
                        gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)obj);
                    }
                    else
                    {
                        gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)obj);
                    }

                    psr = (OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type)((Object)gmrt.Item);
                    rv = ResetPaymentSpecRow_V3(psr, ref modifier);
                    ms.Close();

                    psr = null;
            }
            else
            {
                modifier.ResetSeClaimMessageTreated_V3(faktID);
                rv = true;
            }
            return rv;
        }

        /// <summary>
        /// Get Error response V3
        /// </summary>
        /// <param name="businessID">The ME business ID</param>
        /// <returns></returns>
        public virtual DataSet GetErrorResponse_V3(int businessID, Guid requestID)
        {
            // Reads unhandled Error messages for the business, passing requestID to the fetcher,
            // and writes one ErrorResponse row per entry in each message's error array. A message
            // whose error array is null adds nothing. Each row repeats the message's requestid and
            // the source row's ReceivedTime, so one message with three errors gives three rows
            // that share RequestID and time.
            var fetcher = new TandenFetcher();
            MemoryStream ms = null;
            object obj = null;
            OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType gmrt = null;
            OPUS.DataAccess.Dental.TandenV3.ErrorMessageType pacr = null;
            fetcher.LoginInfo = LoginInfo;
            DataSet dsMessages = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.Error, requestID);

            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("ErrorResponse"));
            DataRow dr = null;
            ds.Tables["ErrorResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ErrorResponse"].Columns.Add("ErrorCode", typeof(string));
            ds.Tables["ErrorResponse"].Columns.Add("ErrorText", typeof(string));
            ds.Tables["ErrorResponse"].Columns.Add("ErrorDetails", typeof(string));
            ds.Tables["ErrorResponse"].Columns.Add("ReceivedTime", typeof(DateTime));


            for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                dr = null;

                XmlSerializer s = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType));
                BinaryFormatter b = new BinaryFormatter();
                b.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = b.Deserialize(ms);


                if (obj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {
                    gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)obj);
                }
                else if (obj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType))
                {
                    gmrt = ((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)obj);
                }

                // The Item must be an ErrorMessageType, or the cast throws InvalidCastException.
                pacr = (OPUS.DataAccess.Dental.TandenV3.ErrorMessageType)((Object)gmrt.Item);
                ms.Close();

                if (pacr.error != null)
                {
                    for (int j = 0; j < pacr.error.Length; j++)
                    {

                        dr = ds.Tables["ErrorResponse"].NewRow();
                        dr["RequestID"] = new Guid(pacr.requestid);
                        dr["ErrorCode"] = pacr.error[j].errorcode;
                        dr["Errortext"] = pacr.error[j].errortext;
                        dr["ErrorDetails"] = pacr.error[j].errordetails;
                        dr["ReceivedTime"] = (DateTime)dsMessages.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                        ds.Tables["ErrorResponse"].Rows.Add(dr);
                    }
                }
            }

            return ds;
        }

        /// <summary>
        /// Get PreAssessment response V3
        /// </summary>
        /// <param name="businessID">The ME business ID</param>
        /// <returns></returns>
        public virtual DataSet GetPreAssessmentClaimResponse_V3(int businessID)
        {
            // Delegates to the two-argument overload with Guid.Empty as the request ID.
            return GetPreAssessmentClaimResponse_V3(businessID, Guid.Empty);
        }

        /// <summary>
        /// Get PreAssessmentSTB response V3
        /// </summary>
        /// <param name="businessID">The ME business ID</param>
        /// <returns></returns>
        public virtual DataSet GetPreAssessmentSTBResponse_V3(int businessID)
        {
            // Same delegation as the claim overload: Guid.Empty is passed as the request ID.
            return this.GetPreAssessmentSTBResponse_V3(businessID, Guid.Empty);  
        }

        public virtual DataSet GetErrorResponse_V3(int businessID)
        {
            // Delegates to the request-aware overload with Guid.Empty.
            return GetErrorResponse_V3(businessID, Guid.Empty);

        }
    }
}
