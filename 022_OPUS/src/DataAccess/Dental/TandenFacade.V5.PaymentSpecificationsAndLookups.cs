/*
 * Turns stored replies to dental claims into flat DataSets, turns error replies and SOAP faults
 * into OpusException objects, and forwards many simple lookups and updates to fetcher and modifier
 * classes. Each reply-reading method fetches rows through TandenFetcher and deserializes the bytes
 * in each row's "XMLMessage" column with a BinaryFormatter that uses
 * BusinessLogicSerializationBinder. It then casts the Item of GetMessageResponseType_V5's result
 * to the reply type it expects. Most of the other members create a TandenFetcher, TandenModifier,
 * StatisticalFetcher, StatisticalModifier or CertificateFetcher, copy LoginInfo onto it where they
 * do, and pass the call on. The statistical methods group unhandled treatments into one visit per
 * calendar date.
 */
using System;
using System.Web.Services.Protocols;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.Data;
using System.IO;
using System.Linq;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV4;
using OPUS.DataAccess.Dental.TandenV5;
using PaymentSpecificationResponse2Type = OPUS.DataAccess.Dental.TandenV5.PaymentSpecificationResponse2Type;
using ErrorResponseType = OPUS.DataAccess.Dental.TandenV5.ErrorResponseType;
using HighCostDetails2Type = OPUS.DataAccess.Dental.TandenV5.HighCostDetails2Type;
using ItemChoiceType = OPUS.DataAccess.Dental.TandenV5.ItemChoiceType;
using OPUS.BusinessLogic.Helpers;
using System.Runtime.Serialization.Formatters.Binary;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Builds a two-table DataSet from the unhandled payment messages of one business. Each
        /// source message adds one "PaymentSpecificationResponse" row and one "ReimbursedClaim" row
        /// per reimbursed claim, and the two tables share RequestID and SeFKResponseMessageID. With
        /// no messages, the result still has both tables and all columns but no rows. Every
        /// message's Item must be a PaymentSpecificationResponse2Type, or the cast throws
        /// InvalidCastException and no DataSet is returned.
        /// </summary>
        public DataSet GetPaymentSpecificationResponse_V5(int businessID)
        {
            TandenFetcher fet = new TandenFetcher();
            fet.LoginInfo = LoginInfo;

            MemoryStream ms = null;
            Object obj = null;
            OPUS.DataAccess.Dental.TandenV5.PaymentSpecificationResponse2Type response = null;

            // The result must contain a "SeFKResponseMessage" table with XMLMessage,
            // SeFKResponseMessageGUID, SeFKResponseMessageID and ReceivedTime columns, because the
            // loop and AddPaymentResponseRow_V5 read these by name.
            DataSet ds = fet.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Payment);

            DataSet dsResponse = new DataSet();
            dsResponse.Tables.Add(new DataTable("PaymentSpecificationResponse"));
            dsResponse.Tables.Add(new DataTable("ReimbursedClaim"));

            // AddPaymentResponseRow_V5 writes these columns by name and
            // GetPaymentSpecificationByID_V5 declares the same schema, so a renamed or retyped
            // column must change in all three places.
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(System.Guid));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID", typeof(string));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID", typeof(string));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount", typeof(decimal));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", typeof(DateTime));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(System.Guid));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));

            // Payment_ID here is a different column from PaymentID in the header table, and both
            // get the same value, response.paymentid.
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("RequestID", typeof(System.Guid));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("ClaimID", typeof(string));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", typeof(string));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", typeof(decimal));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity", typeof(string));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", typeof(string));

            XmlSerializer serializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType));
            // The binder controls which types the stored bytes map to while they are deserialized,
            // so the column holds a binary-serialized object graph that is read here, not parsed
            // as XML text.
            BinaryFormatter fmtr = new BinaryFormatter();
            fmtr.Binder = new BusinessLogicSerializationBinder();

            for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                // The cell is cast straight to byte[], so a DBNull XMLMessage throws
                // InvalidCastException and stops the whole method.
                ms = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                obj = fmtr.Deserialize(ms);
                
                response = (OPUS.DataAccess.Dental.TandenV5.PaymentSpecificationResponse2Type)GetMessageResponseType_V5(obj).Item;

                // dsResponse is passed by ref, but the helper only adds rows to its tables, so the
                // same DataSet keeps growing across iterations.
                AddPaymentResponseRow_V5(ref dsResponse, response, ds.Tables["SeFKResponseMessage"].Rows[i]);
                ms.Close();
                response = null;
            }

            return dsResponse;
        }

        /// <summary>
        /// Adds the header row before any claim rows, and adds it only after all of its fields are
        /// set. A requestid that isn't a valid GUID string throws FormatException before anything
        /// is added for that message. For example, a reply with three reimbursed claims adds 1
        /// header row and 3 claim rows, and each claim row repeats the reply's RequestID, its
        /// paymentid as Payment_ID, and the source SeFKResponseMessageID.
        /// </summary>
        private void AddPaymentResponseRow_V5(ref DataSet ds, PaymentSpecificationResponse2Type response, DataRow drResponse)
        {
            DataRow dr = ds.Tables["PaymentSpecificationResponse"].NewRow();
            DataRow drReimbursed = null;
            // The source value is passed through ToString and parsed again, so this works whether
            // the data layer returns a Guid or its string form.
            dr["SeFKResponseMessageRequestID"] = new Guid(drResponse["SeFKResponseMessageGUID"].ToString());
            dr["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
            dr["RequestID"] = new Guid(response.requestid);
            dr["ClinicID"] = response.clinicid;
            dr["PaymentID"] = response.paymentid;
            dr["TotalAmount"] = response.totalamount;
            dr["IssueDate"] = response.issuedate;
            // A DBNull ReceivedTime throws InvalidCastException here, before the header row is
            // added.
            dr["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            ds.Tables["PaymentSpecificationResponse"].Rows.Add(dr);

            // A reply without reimbursed claims gives just the header row.
            if (response.reimbursedclaim != null)
            {
                for (int i = 0; i < response.reimbursedclaim.Length; i++)
                {
                    drReimbursed = ds.Tables["ReimbursedClaim"].NewRow();
                    drReimbursed["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
                    drReimbursed["Payment_ID"] = response.paymentid;
                    drReimbursed["RequestID"] = new Guid(response.requestid);
                    drReimbursed["ClaimID"] = response.reimbursedclaim[i].claimid;
                    drReimbursed["ClaimAmount"] = response.reimbursedclaim[i].claimamount;

                    // PatientIdentity and OriginalClaimID stay DBNull when the reply leaves them
                    // out, so readers must allow nulls in these two columns.
                    if (response.reimbursedclaim[i].Item != null)
                    {
                        drReimbursed["PatientIdentity"] = response.reimbursedclaim[i].Item;
                    }
                    if (response.reimbursedclaim[i].originalclaimid != null)
                    {
                        drReimbursed["OriginalClaimID"] = response.reimbursedclaim[i].originalclaimid;
                    }

                    ds.Tables["ReimbursedClaim"].Rows.Add(drReimbursed);
                }
            }
        }

        /// <summary>
        /// Builds the same two-table DataSet as GetPaymentSpecificationResponse_V5, but for chosen
        /// messages. Guid.Empty as requestID selects the lookup by SeFKResponseMessageID, and any
        /// other requestID selects the lookup by request ID, in which case SeFKResponseMessageID is
        /// not used.
        /// </summary>
        public DataSet GetPaymentSpecificationByID_V5(Guid requestID, int SeFKResponseMessageID)
        {
            TandenFetcher fet = new TandenFetcher();
            fet.LoginInfo = LoginInfo;

            MemoryStream ms = null;
            Object obj = null;
            OPUS.DataAccess.Dental.TandenV5.PaymentSpecificationResponse2Type response = null;

            DataSet ds = null;
            if (requestID == Guid.Empty)
            {
                ds = fet.GetPaymentSpecificationByMessageID_V3(SeFKResponseMessageID);
            }
            else
            {
                ds = fet.GetPaymentSpecificationByRequestID_V3(requestID);
            }

            DataSet dsResponse = new DataSet();
            dsResponse.Tables.Add(new DataTable("PaymentSpecificationResponse"));
            dsResponse.Tables.Add(new DataTable("ReimbursedClaim"));

            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(System.Guid));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID", typeof(string));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID", typeof(string));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount", typeof(decimal));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", typeof(DateTime));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(System.Guid));
            dsResponse.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));

            dsResponse.Tables["ReimbursedClaim"].Columns.Add("RequestID", typeof(System.Guid));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("ClaimID", typeof(string));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", typeof(string));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", typeof(decimal));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity", typeof(string));
            dsResponse.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", typeof(string));

            XmlSerializer serializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType));
            BinaryFormatter fmtr = new BinaryFormatter();
            fmtr.Binder = new BusinessLogicSerializationBinder();

            // Each fetched row goes through the same deserialize, unwrap and
            // AddPaymentResponseRow_V5 steps as in GetPaymentSpecificationResponse_V5.
            for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                dsResponse.Tables["PaymentSpecificationResponse"].NewRow();
                ms = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                obj = fmtr.Deserialize(ms);

                response = (OPUS.DataAccess.Dental.TandenV5.PaymentSpecificationResponse2Type)GetMessageResponseType_V5(obj).Item;

                AddPaymentResponseRow_V5(ref dsResponse, response, ds.Tables["SeFKResponseMessage"].Rows[i]);
                ms.Close();
                response = null;
            }

            return dsResponse;
        }

        /// <summary>
        /// Resets the treated state of a contract and its claim messages. It first calls
        /// ResetSeDentalContractTreated_V3 for faktID, whatever else happens. If the fetched set
        /// has rows in "SeFkPatientActor", only the first row's message is deserialized as a
        /// payment specification and its claims are reset one by one. Otherwise the claim messages
        /// are reset by faktID and the method returns true.
        /// </summary>
        public bool ResetSeClaimMessageTreated_V5(int seFKResponseID, int faktID)
        {
            TandenFetcher fet = new TandenFetcher();
            fet.LoginInfo = LoginInfo;

            TandenModifier mod = new TandenModifier();
            mod.LoginInfo = LoginInfo;

            bool reset = false;
            MemoryStream ms = null;
            Object obj = null;
            OPUS.DataAccess.Dental.TandenV5.PaymentSpecificationResponse2Type response = null;

            DataSet ds = fet.GetSeFKResponseMessageByID_V3(seFKResponseID);

            // This reset runs before the branch, so it has already happened even when the method
            // later returns false.
            mod.ResetSeDentalContractTreated_V3(faktID);


            // The check reads the "SeFkPatientActor" table of the message set, and later steps
            // take only row 0 of it.
            if (ds.Tables["SeFkPatientActor"].Rows.Count > 0)
            {
                XmlSerializer serializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType));
                BinaryFormatter fmtr = new BinaryFormatter();
                fmtr.Binder = new BusinessLogicSerializationBinder();
                    ms = new MemoryStream((byte[])ds.Tables["SeFkPatientActor"].Rows[0]["XMLMessage"]);

                    obj = fmtr.Deserialize(ms);

                response = (OPUS.DataAccess.Dental.TandenV5.PaymentSpecificationResponse2Type)GetMessageResponseType_V5(obj).Item;

                    // The return value comes from ResetPaymentSpecRow_V5, so a payment
                    // specification with no reimbursed claims makes the method return false.
                    reset = ResetPaymentSpecRow_V5(response, ref mod);

                    ms.Close();
                    response = null;
            }
            else
            {
                // Without a stored message, the claim messages are reset through faktID alone, and
                // success is reported without any further check.
                mod.ResetSeClaimMessageTreated_V3(faktID);
                reset = true;
            }

            return reset;
            
        }

        /// <summary>
        /// Calls ResetSeClaimMessageTreated_V3 once for each reimbursed claim, passing that claim's
        /// claimid, and returns true as soon as any call has been made. For example, two claims
        /// give two calls and true, while a null claim array gives no calls and false. modifier is
        /// passed by ref but only used, never replaced.
        /// </summary>
        private bool ResetPaymentSpecRow_V5(PaymentSpecificationResponse2Type response, ref TandenModifier modifier)
        {
            bool retVal=false;
            if (response.reimbursedclaim != null)
            {
                for (int i = 0; i < response.reimbursedclaim.Length; i++)
                {
                    string year = "";

                    modifier.ResetSeClaimMessageTreated_V3(year, response.reimbursedclaim[i].claimid);
                    retVal = true;
                }
            }

            return retVal;

        }

        /// <summary>
        /// Builds a placeholder patient-check reply that marks the patient as not eligible and has
        /// no ATB or subscription. The high-cost details have amount 0 and all three dates set to
        /// 1901-01-01, and birthdate is DateTime.MinValue. orgNo is the only caller value copied
        /// into the reply.
        /// </summary>
        public CheckPatientResponse5Type GetEmptyPatientResponseType_V5(DateTime birthDate, string orgNo)
        {
            HighCostDetails2Type highCost = new HighCostDetails2Type();
            CheckPatientResponse5Type patientResponse = new CheckPatientResponse5Type();

            highCost.amount = 0;
            highCost.lasttreatmentdate = new DateTime(1901, 1, 1);
            highCost.startdate = new DateTime(1901, 1, 1);
            highCost.enddate = new DateTime(1901, 1, 1);

            patientResponse.atb = null;
            patientResponse.birthdate = DateTime.MinValue;
            patientResponse.eligble = false;
            patientResponse.highcostdetails = highCost;
            patientResponse.organizationnumber = orgNo;
            patientResponse.requestid = Guid.Empty.ToString();
            patientResponse.subscription = null;

            return patientResponse;
        }

        public DataSet GetErrorResponse_V5(int businessID)
        {
            // Uses Guid.Empty as requestID, so the fetcher gets no request to match on.
            return GetErrorResponse_V5(businessID, System.Guid.Empty);
        }

        /// <summary>
        /// Lists the errors in the unhandled error messages of one business, with one
        /// "ErrorResponse" row per error entry. All rows from the same message share its requestid
        /// and ReceivedTime. For example, two messages with 1 and 3 error entries give 4 rows, and
        /// a message whose error array is null adds no row. Each message's Item must be an
        /// ErrorMessageType, or the cast throws.
        /// </summary>
        public DataSet GetErrorResponse_V5(int businessID, System.Guid requestID)
        {
            TandenFetcher fet = new TandenFetcher();
            fet.LoginInfo = LoginInfo;

            MemoryStream ms = null;
            Object obj = null;
            OPUS.DataAccess.Dental.TandenV5.ErrorMessageType error = null;

            DataSet ds = fet.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Error, requestID);

            DataSet dsResponse = new DataSet();
            dsResponse.Tables.Add(new DataTable("ErrorResponse"));
            DataRow dr = null;

            dsResponse.Tables["ErrorResponse"].Columns.Add("RequestID", typeof(System.Guid));
            dsResponse.Tables["ErrorResponse"].Columns.Add("ErrorCode", typeof(string));
            dsResponse.Tables["ErrorResponse"].Columns.Add("ErrorText", typeof(string));
            dsResponse.Tables["ErrorResponse"].Columns.Add("ErrorDetails", typeof(string));
            dsResponse.Tables["ErrorResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            XmlSerializer serializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType));
            BinaryFormatter fmtr = new BinaryFormatter();
            fmtr.Binder = new BusinessLogicSerializationBinder();

            for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                // dr is only a working variable, and each row added below is a new row made by
                // NewRow.
                dr = null;
                ms = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                obj = fmtr.Deserialize(ms);

                error = (OPUS.DataAccess.Dental.TandenV5.ErrorMessageType)GetMessageResponseType_V5(obj).Item;
                // The stream can be closed before the rows are written, because the deserialized
                // error object no longer needs it.
                ms.Close();

                if (error.error != null)
                {
                    for (int j = 0; j < error.error.Length; j++)
                    {
                        dr = dsResponse.Tables["ErrorResponse"].NewRow();
                        // A requestid that isn't a GUID string throws FormatException here, after
                        // the earlier messages' rows have already been added.
                        dr["RequestID"] = new Guid(error.requestid);
                        dr["ErrorCode"] = error.error[j].errorcode;
                        dr["Errortext"] = error.error[j].errortext;
                        dr["ErrorDetails"] = error.error[j].errordetails;
                        dr["ReceivedTime"] = (DateTime)ds.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                        dsResponse.Tables["ErrorResponse"].Rows.Add(dr);
                    }
                }
            }

            return dsResponse;
        }

        /// <summary>
        /// Always returns a new OpusException and never throws it. When the error array is null,
        /// the result has an empty message and no ErrorTable rows. The message is built only if
        /// createErrorMessage is true, with each errortext followed by a newline, so texts "A" and
        /// "B" give "A\nB\n". ErrorTable rows are added for every entry whatever the flag is, and
        /// they fill the table's ErrorCode, Errortext and ErrorDetail columns.
        /// </summary>
        public OpusException GetOpusException_V5(ErrorResponseType errorResponse, bool createErrorMessage)
        {
            OpusException opusEx = new OpusException("");
            DataRow dr = null;
            string errorMessage = "";
            if (errorResponse.error != null)
            {
                if (createErrorMessage)
                {
                    for (int i = 0; i < errorResponse.error.Length; i++)
                    {
                        errorMessage += errorResponse.error[i].errortext + "\n";
                    }
                }
                opusEx = new OpusException(errorMessage);

                for (int i = 0; i < errorResponse.error.Length; i++)
                {
                    dr = opusEx.ErrorTable.NewRow();
                    dr["ErrorCode"] = errorResponse.error[i].errorcode;
                    dr["Errortext"] = errorResponse.error[i].errortext;
                    dr["ErrorDetail"] = errorResponse.error[i].errordetails;
                    opusEx.ErrorTable.Rows.Add(dr);
                }
            }

            return opusEx;
        }

        /// <summary>
        /// Wraps a SOAP fault in an OpusException of type WebService and subtype FKTVR2008, keeping
        /// the fault as the inner exception. The message is always the fault's Message plus
        /// Detail.InnerText, so a fault with a null Detail throws NullReferenceException. One
        /// ErrorTable row is added for each "error" element under the "FK.TV.ErrorResponse" node,
        /// if that node exists.
        /// </summary>
        public OpusException GetOpusException_V5(SoapException errorResponse, bool createErrorMessage)
        {
            OpusException opusEx = new OpusException(errorResponse.Message + "\n" + errorResponse.Detail.InnerText, errorResponse);
            opusEx.ExceptionType = OpusExceptionType.WebService;
            opusEx.ExceptionSubType = OpusExceptionSubType.FKTVR2008;

            DataRow dr = null;
            System.Xml.XmlNode errorNode = null;

            //Loopa igenom dom tills vi hittar Error-noden
            for (int n = 0; n < errorResponse.Detail.ChildNodes.Count; n++)
            {
                // The loop does not break, so when several children have this name, the last one
                // is used.
                if (errorResponse.Detail.ChildNodes[n].Name == "FK.TV.ErrorResponse")
                {
                    errorNode = errorResponse.Detail.ChildNodes[n];
                }
            }

            if (errorNode != null)
            {
                for (int i = 0; i < errorNode.ChildNodes.Count; i++)
                {
                    if (errorNode.ChildNodes[i].Name == "error")
                    {
                        // Any of error-code, error-text or error-details that is missing, or has
                        // no first child, leaves its column DBNull in the row. Only the value of
                        // the first child node is read, which is the text when the element holds
                        // plain text.
                        dr = opusEx.ErrorTable.NewRow();
                        for (int j = 0; j < errorNode.ChildNodes[i].ChildNodes.Count; j++)
                        {
                            if (errorNode.ChildNodes[i].ChildNodes[j].Name == "error-code" && errorNode.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                dr["ErrorCode"] = errorNode.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }

                            if (errorNode.ChildNodes[i].ChildNodes[j].Name == "error-text" && errorNode.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                dr["ErrorText"] = errorNode.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }

                            if (errorNode.ChildNodes[i].ChildNodes[j].Name == "error-details" && errorNode.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                dr["ErrorDetail"] = errorNode.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                        }
                        opusEx.ErrorTable.Rows.Add(dr);
                    }
                }
            }


            return opusEx;
        }

        /// <summary>
        /// Returns the integer error code of the first "error" element that has an error-code child
        /// with a first child node. It returns 0 when there is no "FK.TV.ErrorResponse" node, no
        /// such code, a null value, or text that Functions.IsInteger rejects. For example,
        /// error-code text "1234" gives 1234, and "ABC" gives 0. Like GetOpusException_V5, it uses
        /// the last matching ErrorResponse node when there are several.
        /// </summary>
        private int GetFirstErrorMessageCode_V5(SoapException errorResponse)
        {
            System.Xml.XmlNode errorNode = null;

            //Loopa igenom dom tills vi hittar Error-noden
            for (int n = 0; n < errorResponse.Detail.ChildNodes.Count; n++)
            {
                if (errorResponse.Detail.ChildNodes[n].Name == "FK.TV.ErrorResponse")
                {
                    errorNode = errorResponse.Detail.ChildNodes[n];
                }
            }

            if (errorNode != null)
            {
                for (int i = 0; i < errorNode.ChildNodes.Count; i++)
                {
                    if (errorNode.ChildNodes[i].Name == "error")
                    {
                        for (int j = 0; j < errorNode.ChildNodes[i].ChildNodes.Count; j++)
                        {
                            if (errorNode.ChildNodes[i].ChildNodes[j].Name == "error-code" && errorNode.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                // FirstChild.Value is null when the first child is an element node
                                // rather than text, and that case also counts as code 0.
                                if (errorNode.ChildNodes[i].ChildNodes[j].FirstChild.Value == null)
                                {
                                    return 0;
                                }
                                else if (Functions.IsInteger(errorNode.ChildNodes[i].ChildNodes[j].FirstChild.Value))
                                {
                                    return Int32.Parse(errorNode.ChildNodes[i].ChildNodes[j].FirstChild.Value);
                                }
                                else
                                {
                                    return 0;
                                }
                            }
                        }
                    }
                }
            }
            return 0;
        }


        /// <summary>
        /// Passes the contract end-date change to the V4 modifier. Exceptions are caught and thrown
        /// again, so callers still see every failure.
        /// </summary>
        public void UpdateAfterChangedEndDateOfDentalCareContract_V5(int actorID, int seDentalCareContractId, DateTime endDate)
        {
            try
            {
                TandenModifier mod = new TandenModifier();
                mod.LoginInfo = LoginInfo;
                mod.UpdateAfterChangedEndDateOfDentalCareContract_V4(actorID, seDentalCareContractId, endDate);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Any exception from the fetcher becomes a null result, so callers must check for null
        /// before they read the tables. The other lookup wrappers that follow return null the same
        /// way.
        /// </summary>
        public DataSet GetSeFKResponseMessageByID_V5(int messageID)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetSeFKResponseMessageByID_V3(messageID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSeFKPatientByActorID_V5(int actorID)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetSeFKPatientByActorID_V3(actorID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSeDentalCareContractByActorID_V5(int actorID)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetSeDentalCareContractByActorID_V3(actorID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSeFKATBByActorID_V5(int actorID)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetSeFKATBByActorID_V3(actorID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// The caller's DataSet, table name and key column name are passed through unchanged, and
        /// the fetcher uses them to find the patients to look up.
        /// </summary>
        public DataSet GetSeFKPatientByActors_V5(DataSet ds, string PatientTableName, string patientPK)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetSeFKPatientByActors_V3(ds, PatientTableName, patientPK);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet CheckTVRRecord_V5(int seClaimMessageID)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.CheckTVRRecord_V3(seClaimMessageID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSeDentalCareContractByID_V5(int ID)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetSeDentalCareContractByID_V3(ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V5(int seDentalCareContractId, Guid messageGuid)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetSeDentalCareContractByIdAndMessageRequestId_V4(seDentalCareContractId, messageGuid);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSeDentalCareContractByBusiness_V5(int businessID)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetSeDentalCareContractByBusiness_V3(businessID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet CheckUniqueBusinessClinicID_V5(string clinicID, int businessID)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.CheckUniqueBusinessClinicID_V3(clinicID, businessID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// The list of IDs is passed through as given, with no check for empty or duplicate
        /// entries.
        /// </summary>
        public DataSet GetDentalConractInfoByID_V5(int fkActorID, List<string> ID)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetDentalConractInfoByID_V3(fkActorID, ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetClaimInvoiceInfoByID_V5(int fkActorID, List<string> claims)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetClaimInvoiceInfoByID_V3(fkActorID, claims);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Returns -1 when the lookup throws, so -1 means that the lookup failed.
        /// </summary>
        public int GetFaktIDByFKResponseMessageID_V5(int SeFKResponseMessageID)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetFaktIDByFKResponseMessageID_V3(SeFKResponseMessageID);
            }
            catch (Exception)
            {
                return -1;
            }
        }

        /// <summary>
        /// Unlike the other lookup wrappers, a failure returns a new DataSet with no tables instead
        /// of null. Callers that index a table by name must still check that it exists.
        /// </summary>
        public DataSet GetDentalCareContractByPatientID_V5(int patientID, DentalCareContractCreationType type)
        {
            try
            {
                TandenFetcher fet = new TandenFetcher();
                fet.LoginInfo = LoginInfo;
                return fet.GetSeDentalCareContractByPatientID_V3(patientID, type);
            }
            catch (Exception)
            {
                return new DataSet();
            }
        }

        /// <summary>
        /// The bare catch also takes exceptions that are not CLS-compliant, and all of them give a
        /// null result.
        /// </summary>
        public DataSet GetCertificateList_V5()
        {
            try
            {
                CertificateFetcher fetcher = new CertificateFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetCertificateList();
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Checks orgNr, userID, clinicID and dentistID in that order. The first one that is empty
        /// after Trim throws an OpusException of type Tanden, made of the shared prefix text plus a
        /// note about that field. The method never returns false. A null argument throws
        /// NullReferenceException from Trim instead.
        /// </summary>
        private bool VerifyData_V5(string orgNr, string userID, string clinicID, string dentistID)
        {
            string exceptionText = "Ett fel har inträffat som gör att ingen information kan skickas till Försäkringskassan!\n";
            if (orgNr.Trim() == "")
            {
                throw new OpusException(exceptionText + "(Organisationsnummer måste anges i företagets registerkort)", OpusExceptionType.Tanden);
            }
            else if (userID.Trim() == "")
            {
                throw new OpusException(exceptionText + "(Opusanvändare saknar personnummer)", OpusExceptionType.Tanden);
            }
            else if (clinicID.Trim() == "")
            {
                throw new OpusException(exceptionText + "(Klinik ID måste anges för aktiv klinik)", OpusExceptionType.Tanden);
            }
            else if (dentistID.Trim() == "")
            {
                throw new OpusException(exceptionText + "(Personnummer för aktiv behandlare måste anges)", OpusExceptionType.Tanden);
            }
            return true;
        }

        /// <summary>
        /// Turns the patient's unhandled treatments into statistical visits, one per calendar date,
        /// links each treatment to the visit for its date, and returns the number of visits
        /// created. BehDato is used when it is present, and Dato otherwise. For example, treatments
        /// dated 3 March, 3 March and 5 March give 2 visits, and the first is linked to two
        /// treatments. When there are no unhandled treatments, 0 is returned and nothing is
        /// written.
        /// </summary>
        public int CreateStatisticalVisit_V5(int patinetID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
        {
            int Antal = 0; 
            StatisticalFetcher sfetcher = new StatisticalFetcher();
            DataTable dt = sfetcher.GetUnhandledTreatments(patinetID, rid);

            if (dt.Rows.Count == 0)
            {
                return Antal;
            }

            //Datum
            List<DateTime> visitDates = dt.AsEnumerable().Where(names => !(names.IsNull("BehDato") && names.IsNull("Dato"))).Select(names => new { date = names.IsNull("BehDato") ? DateTime.Parse(names.Field<DateTime>("Dato").ToShortDateString()) : DateTime.Parse(names.Field<DateTime>("BehDato").ToShortDateString()) }).Distinct().Select(x => x.date).ToList();

            // visitDates keeps rows with at least one date, takes BehDato or else Dato, and cuts
            // off the time by formatting with ToShortDateString and parsing back. Distinct on the
            // anonymous type compares dates by value, so each calendar day appears once.
            foreach (var date in visitDates)
            {
                Antal += 1;
                // A new StatisticalModifier is made for each date, and no LoginInfo is set on it.
                // The visit is created with the caller's tooth counts and cause, which are the
                // same for every date.
                StatisticalModifier smodifier = new StatisticalModifier();
                int seVisitID = smodifier.CreateSeStatisticalVisit(patinetID, clinicID, teethCount, untreatedTeethCount, date, cause);

                //Koppla behandling till besök
                foreach (DataRow row in dt.Rows)
                {
                    string checkDate = "";

                    // The date is read again from the cell's text, with BehDato before Dato as in
                    // visitDates, so both sides use the same rule. The dates are compared as short
                    // date strings in the current culture. A row with neither date keeps an empty
                    // checkDate and is never linked.
                    if (row["BehDato"] != DBNull.Value)
                        checkDate = DateTime.Parse(row["BehDato"].ToString()).ToShortDateString();
                    else if (row["Dato"] != DBNull.Value)
                        checkDate = DateTime.Parse(row["Dato"].ToString()).ToShortDateString();

                    if (checkDate == date.ToShortDateString())
                    {
                        // The treatment ID is parsed from its string form, and the treatment is
                        // linked to the visit created above.
                        smodifier.UpdateSeStatisticalVisitTreatment(Int32.Parse(row["SeStatisticalVisitTreatmentsID"].ToString()), seVisitID);
                    }
                }
            }

            return Antal;
        }

        /// <summary>
        /// Looks up the patient's unsent statistical visit and creates a treatment record under it.
        /// The lookup returns a nullable ID, which is passed to CreateSeStatisticalVisitTreatment
        /// unchanged, including when it is null. LoginInfo is not set on either object.
        /// </summary>
        public void CreateStatisticalVisitTreatment_V5(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position) 
        { 
            StatisticalFetcher sfetcher = new StatisticalFetcher(); 
            int? SeStatisticalVisitID = sfetcher.GetUnSendStatisticalVisitByPatientAndDay(patientID);

            StatisticalModifier smodifier = new StatisticalModifier();
            smodifier.CreateSeStatisticalVisitTreatment(record_ID, SeStatisticalVisitID, diagnosisCode, treatmentCode, tooth, position);
        }

        /// <summary>
        /// Sends both record messages for the patient to the V3 modifier in one call.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V6(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeFkPatientActorRecordMessage_V3(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// The caller supplies the SQL connection and transaction by ref, so the modifier works
        /// inside the caller's transaction, and any reassignment it makes reaches the caller. The
        /// other V6 methods below that take a connection and transaction pass them on the same way.
        /// </summary>
        public void UpdateSeClaimMessageActive_V6(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeClaimMessageActive_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        public void UpdateSeClaimMessageTreated_V6(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeClaimMessageTreated_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        public void UpdateSeContractMessageTreated_V6(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeContractMessageTreated_V3(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// resetTreatments is passed on to SaveSEClaimMessage_V3, so whether treatments are reset
        /// is decided there.
        /// </summary>
        public void UpdateSeClaimMessage_V6(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;

            modifier.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        public void UpdateSeDentalcareContractMessage_V6(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;

            modifier.SaveSeDentalcareContractMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }


        /// <summary>
        /// Fetches the submit data for the given actors and, for each "Patient" row in turn, works
        /// out the identity to send and then runs the patient check. Rows are handled one after
        /// another, so an exception from any row stops the rows after it. The same userSSN,
        /// businessID, orgNo and alwaysCheck are used for every patient.
        /// </summary>
        public void CheckPatients_V5(List<int> actors, int businessID, string userSSN, string orgNo, bool alwaysCheck)
        {
            TandenFetcher fet = new TandenFetcher();
            fet.LoginInfo = LoginInfo;

            DataSet ds = fet.GetPatientFKSubmitInfo(actors);
            ItemChoiceType patIDType;
            string patID;

            foreach (DataRow dr in ds.Tables["Patient"].Rows)
            {
                // The identity type is set back to socialsecuritynumber for each row, because
                // GetPatientIdentity_V5 may change it through ref for the previous patient.
                patIDType = ItemChoiceType.socialsecuritynumber;
                patID = this.GetPatientIdentity_V5(Int32.Parse(dr["ActorID"].ToString()), ref patIDType, dr["Country"].ToString(), dr["DisplayedPersonalNo"].ToString(), dr["EuCertificateNo"].ToString(), dr["PassportNo"].ToString());
                // The identity and the type chosen by GetPatientIdentity_V5 are passed on together
                // with the actor ID parsed from the row.
                TandenCheckPatient_V5(userSSN, businessID, Int32.Parse(dr["ActorID"].ToString()), patID, patIDType, orgNo, alwaysCheck);
            }

        }
    }
}
