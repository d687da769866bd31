/*
 * Turns stored, unhandled dental responses into DataSets and resets their "treated" markers. Each
 * public reader asks a TandenFetcher for storage rows, deserializes each row's XMLMessage bytes
 * with a BinaryFormatter, and upgrades older V2 or V3 envelopes to the V4 GetMessageResponseType.
 * It then casts the envelope's Item to the payload type it expects and copies the fields into
 * tables built in the same method. Child tables such as CommentaryDetail and ReimbursedClaim share
 * RequestID or SeFKResponseMessageID values with their parent rows so callers can join them. The
 * reset path pairs a TandenFetcher read with TandenModifier updates, and GetOpusException_V4 turns
 * a V4 error response into an OpusException with a filled ErrorTable.
 */
using System;
using System.Data;
using System.IO;

namespace OPUS.DataAccess.Dental
{
    using General = global::OPUS.General; // General.* here means OPUS.General, not OPUS.DataAccess.General
    public partial class TandenFacade : OPUS.DataAccess.Base
    {
        /// <summary>
        /// Metoden fisker ut ikke behandlede svar på preauthorization. 
        /// Returnerer preauthorization svaret returneres i en datatabell
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="requestID"></param>
        /// <returns>Returnerer preauthorization svaret returneres i en datatabell</returns>
        public virtual DataSet GetPreAssessmentSTBResponse_V4(int businessID, Guid requestID)
        {
            // Reads every unhandled PreAssessmentSTB message for the business and request and
            // returns a three-table DataSet. Row building for the PreAssessmentSTBResponse table
            // is left to AddPASTBResponseRow_V4. The fetcher gets this facade's LoginInfo before
            // any call, so the query runs under the same login.
            TandenFetcher tf = new TandenFetcher();
            MemoryStream mStream = null;
            object returnMessageResponseType = null;
            OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType response =
                null;
            OPUS.DataAccess.Dental.TandenV4.PreAssessmentSTBResponse3Type responseMessage = null; 

            tf.LoginInfo = this.LoginInfo;
            // The returned DataSet must hold a table named "SeFKResponseMessage"; each of its rows
            // carries one serialized message in XMLMessage and is later passed whole to the row
            // builder.
            DataSet dsResponse = tf.GetUnhandeledMessagesByBusinessID_V3(businessID, 
                OPUS.Main.FKResoponseType.PreAssessmentSTB, requestID);
            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("PreAssessmentSTBResponse"));

            ds.Tables.Add(new DataTable("ItemResult"));
            //Creating Columns for GetPreAssessmentSTBResponse
            ds.Tables[ "PreAssessmentSTBResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables[ "PreAssessmentSTBResponse"].Columns.Add("ClaimID",   typeof(string));
            ds.Tables[ "PreAssessmentSTBResponse"].Columns.Add("PatientSTBId",   typeof(decimal));
            ds.Tables[ "PreAssessmentSTBResponse"].Columns.Add("PatientSTBStatus",typeof(string));
            ds.Tables[ "PreAssessmentSTBResponse"].Columns.Add("ValidFrom",       typeof(DateTime));
            ds.Tables[ "PreAssessmentSTBResponse"].Columns.Add("ValidTo",         typeof(DateTime));
            ds.Tables[ "PreAssessmentSTBResponse"].Columns.Add("ReceivedTime",    typeof(DateTime));
            
            // CommentaryDetail
            ds.Tables.Add(new DataTable("CommentaryDetail"));
            // CommentaryDetail rows are keyed only by RequestID, so several commentaries for one
            // response share that value and link back to the parent row through it.
            ds.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string)); 

            //runs through all unhandled responses
            for (int i=0;i<dsResponse.Tables["SeFKResponseMessage"].Rows.Count;i++)
            {
                
                ds.Tables["PreAssessmentSTBResponse"].NewRow();

                System.Xml.Serialization.XmlSerializer xSer 
                    = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType));

                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter Serializer =
                            new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();

                // The binder is attached before Deserialize runs, so it controls how the type
                // names stored in the bytes resolve to types in this program.
                Serializer.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                // Despite its name, the XMLMessage column is read as a byte array and fed to the
                // BinaryFormatter, not to the XmlSerializer created above.
                mStream = new MemoryStream((byte[]) (dsResponse.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]));
                returnMessageResponseType = Serializer.Deserialize(mStream);
                // Stored messages may come from older schema versions, so a V2 envelope is first
                // cast to V3 here. The next test then sees it as V3 and lifts it to V4, so one V2
                // message passes through both steps.
                if(returnMessageResponseType.GetType() == 
                   typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {
                    returnMessageResponseType = 
                        (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)returnMessageResponseType;
                }
                // Anything that is not V3 at this point goes to the else branch and is cast
                // straight to V4; an object of any other type makes that cast throw
                // InvalidCastException and stops the whole method.
                if(returnMessageResponseType.GetType() == 
                   typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType))
                {
                    response = 
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)returnMessageResponseType;
                }
                else
                {
                    response = 
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)returnMessageResponseType;
                }
                
                // Only PreAssessmentSTBResponse3Type payloads are expected in this message type;
                // any other Item type makes the cast throw, so no DataSet is returned for the
                // batch.
                responseMessage = 
                    (OPUS.DataAccess.Dental.TandenV4.PreAssessmentSTBResponse3Type)response.Item;
                // The storage row is passed along with the payload so the builder can read
                // storage-side values such as ReceivedTime next to the message fields.
                this.AddPASTBResponseRow_V4(ref ds,
                    responseMessage,
                    dsResponse.Tables["SeFKResponseMessage"].Rows[i]);
                // The stream is closed only after the row is built; if an earlier step throws,
                // this line is skipped for that message.
                mStream.Close();
                responseMessage = null;
            }

            return ds;
        }
        /// <summary>
        /// Metoden fisker ut ikke behandlede svar på abonnement. 
        /// Returnerer et dataset med med alle abonnementsresponsene
        /// </summary>
        /// <param name="businessID"></param>
        /// <returns>Returnerer et dataset med med alle abonnementsresponsene</returns>
        public virtual DataSet GetSubscriptionDentalCareNotificationResponse_V4(int businessID)
        {
            // Reads all unhandled Subscription messages for the business, with no request filter,
            // and fills SubscriptionDentalCareNotificationResponse plus CommentaryDetail. Two
            // payload shapes are accepted, and each goes to its own static row builder. The
            // upgrade steps are the same as in the other readers.
            TandenFetcher tf = new TandenFetcher();
            MemoryStream mStream = null;
            tf.LoginInfo = this.LoginInfo;
            object returnMessageResponseType = null;
            OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType response = null;
            DataSet dsResponse = tf.GetUnhandeledMessagesByBusinessID_V3(businessID, 
                OPUS.Main.FKResoponseType.Subscription);
            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("SubscriptionDentalCareNotificationResponse"));
            
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ContractID", typeof(string));
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrId", typeof(int));
            ds.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrStatus", typeof(string));

            // CommentaryDetail
            ds.Tables.Add(new DataTable("CommentaryDetail"));
            ds.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            ds.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            //runs through all unhandled responses
            for(int i=0;i<dsResponse.Tables["SeFKResponseMessage"].Rows.Count;i++)
            {
                System.Xml.Serialization.XmlSerializer xSer 
                    = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType));

                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter Serializer =
                    new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();

                // The binder must be set before Deserialize, as in the other readers, so type
                // names in the stored bytes resolve the same way in every method.
                Serializer.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                mStream = new MemoryStream((byte[]) (dsResponse.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]));
                returnMessageResponseType = Serializer.Deserialize(mStream);
                // The stream can be closed at once because Deserialize has already built the whole
                // object graph from the bytes.
                mStream.Close();
                if(returnMessageResponseType.GetType() == 
                    typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {
                    returnMessageResponseType = 
                        (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)returnMessageResponseType;
                }
                if(returnMessageResponseType.GetType() == 
                    typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType))
                {
                    response =
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)returnMessageResponseType;
                }
                else
                {
                    response =
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)returnMessageResponseType;
                }

                // The branch is chosen by the exact runtime type of Item. A 3Type payload goes to
                // the 3Type builder and a 4Type payload to the 4Type builder. Any other payload
                // type matches neither branch and is skipped without adding a row or raising an
                // error.
                if(response.Item.GetType() == 
                    typeof(OPUS.DataAccess.Dental.TandenV4.SubscriptionDentalCareNotificationResponse3Type))
                {

                    OPUS.DataAccess.Dental.TandenV4.SubscriptionDentalCareNotificationResponse3Type subscriptionDentalCareResponse = 
                        (OPUS.DataAccess.Dental.TandenV4.SubscriptionDentalCareNotificationResponse3Type)response.Item;

                    // ReceivedTime comes from the storage row, not from the message; the cast
                    // requires a non-null DateTime in that column.
                    DateTime receivedTime = (DateTime)dsResponse.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                    AddSubscriptionDentalCareResponse3Type_V4(subscriptionDentalCareResponse, ds, receivedTime);
                }
                else if (response.Item.GetType() == 
                    typeof(OPUS.DataAccess.Dental.TandenV4.SubscriptionDentalCareNotificationResponse4Type))
                {
                    OPUS.DataAccess.Dental.TandenV4.SubscriptionDentalCareNotificationResponse4Type subscriptionDentalCareResponse =
                        (OPUS.DataAccess.Dental.TandenV4.SubscriptionDentalCareNotificationResponse4Type)response.Item;

                    DateTime receivedTime = (DateTime)dsResponse.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                    AddSubscriptionDentalCareResponse4Type_V4(subscriptionDentalCareResponse, ds, receivedTime);

                }
            }

            return ds;
        }
        /// <summary>
        /// Method creates a row for use in the data table - 
        /// SubscriptionDentalCareNotificationResponse with the data supplied
        /// </summary>
        /// <param name="subscriptionDentalCareResponse3"></param>
        /// <param name="returnDataSet"></param>
        /// <param name="receivedTime"></param>
        private static void AddSubscriptionDentalCareResponse3Type_V4(OPUS.DataAccess.Dental.TandenV4.SubscriptionDentalCareNotificationResponse3Type subscriptionDentalCareResponse3,
            DataSet returnDataSet, DateTime receivedTime)
        {
            // Appends one parent row for a 3Type subscription response and then one
            // CommentaryDetail row per commentary entry. The caller must have created both tables
            // with the columns used here.
            DataRow row = returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].NewRow();

            // new Guid(string) throws FormatException for a request id that is not a GUID string,
            // and the exception ends the caller's whole loop.
            row["RequestID"]      = new Guid(subscriptionDentalCareResponse3.requestid);
            row["ContractID"]     = subscriptionDentalCareResponse3.contractid;
            // An empty amount string is stored as 0. Any other text goes through decimal.Parse,
            // which uses the current culture, so "250" becomes 250 and non-numeric text throws
            // FormatException.
            if (subscriptionDentalCareResponse3.totalreimbursementamount != "")
            {
                row["AtbUsageTotal"] = decimal.Parse(subscriptionDentalCareResponse3.totalreimbursementamount);
            }
            else
            {
                row["AtbUsageTotal"] = 0;
            }
            row["ReceivedTime"]   = receivedTime; 
            // rfrid must be integer text; int.Parse throws on anything else, including an empty
            // string.
            row["RfrId"]          = int.Parse(subscriptionDentalCareResponse3.rfrid);
            row["RfrStatus"]      = subscriptionDentalCareResponse3.rfrstatus;
           
            // The parent row is added before the commentary loop, so both tables hold rows for the
            // response by the time the loop finishes.
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Rows.Add(row);

            // The null test is part of the loop condition, so a missing commentary array adds no
            // child rows; an empty array does the same.
            for (int i = 0; subscriptionDentalCareResponse3.commentary != null && i < subscriptionDentalCareResponse3.commentary.Length; i++)
            {
                row = returnDataSet.Tables["CommentaryDetail"].NewRow();
                // Each child row gets the parent's RequestID so CommentaryDetail can be joined
                // back to the subscription row.
                row["RequestID"] = new Guid(subscriptionDentalCareResponse3.requestid);
                row["Id"] = subscriptionDentalCareResponse3.commentary[i].id;
                row["Code"] = subscriptionDentalCareResponse3.commentary[i].code;
                row["Commentary"] = subscriptionDentalCareResponse3.commentary[i].commentary;
                returnDataSet.Tables["CommentaryDetail"].Rows.Add(row);

            }

        }
        /// <summary>
        /// Method creates a row for use in the data table - 
        /// SubscriptionDentalCareNotificationResponse with the data supplied
        /// </summary>
        /// <param name="subscriptionDentalCareResponse4"></param>
        /// <param name="returnDataSet"></param>
        /// <param name="receivedTime"></param>
        private static void AddSubscriptionDentalCareResponse4Type_V4(OPUS.DataAccess.Dental.TandenV4.SubscriptionDentalCareNotificationResponse4Type subscriptionDentalCareResponse4,
            DataSet returnDataSet, DateTime receivedTime)
        {
            // Same mapping as the 3Type builder, field for field. It takes the 4Type payload and
            // writes to the same two tables, so rows from both shapes mix in one result.
            DataRow row = returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].NewRow();

            row["RequestID"]  = new Guid(subscriptionDentalCareResponse4.requestid);
            row["ContractID"] = subscriptionDentalCareResponse4.contractid;
            // Empty amount text becomes 0; for example "1200" parses to 1200, while malformed text
            // throws from decimal.Parse.
            if (subscriptionDentalCareResponse4.totalreimbursementamount != "")
            {
                row["AtbUsageTotal"] = decimal.Parse(subscriptionDentalCareResponse4.totalreimbursementamount);
            }
            else
            {
                row["AtbUsageTotal"] = 0;
            }
            row["ReceivedTime"] = receivedTime;
            row["RfrId"] = int.Parse(subscriptionDentalCareResponse4.rfrid);
            row["RfrStatus"] = subscriptionDentalCareResponse4.rfrstatus;

            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Rows.Add(row); 

            // Commentary rows are only added when the array is present; each one repeats the
            // parent's RequestID as its link.
            for (int i = 0; subscriptionDentalCareResponse4.commentary != null && i < subscriptionDentalCareResponse4.commentary.Length; i++)
            {
                row = returnDataSet.Tables["CommentaryDetail"].NewRow();
                row["RequestID"] = new Guid(subscriptionDentalCareResponse4.requestid);
                row["Id"] = subscriptionDentalCareResponse4.commentary[i].id;
                row["Code"] = subscriptionDentalCareResponse4.commentary[i].code;
                row["Commentary"] = subscriptionDentalCareResponse4.commentary[i].commentary;
                returnDataSet.Tables["CommentaryDetail"].Rows.Add(row); 

            }
        }

        /// <summary>
        /// Reads all unhandled Payment messages for the business and returns
        /// PaymentSpecificationResponse rows with their ReimbursedClaim child rows. The same column
        /// layout is built again in GetPaymentSpecificationByID_V4, and both methods rely on
        /// AddPaymentResponseRow_V4 to fill it.
        /// </summary>
        public virtual System.Data.DataSet GetPaymentSpecificationResponse_V4(int businessID)
        {
            TandenFetcher tf = new TandenFetcher();
            MemoryStream mStream = null;
            object returnMessageResponseType = null;
            OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType response = 
                null;
            OPUS.DataAccess.Dental.TandenV4.PaymentSpecificationResponse2Type responseMessage = 
                null;

            tf.LoginInfo = this.LoginInfo;
            System.Data.DataSet dsResponse = tf.GetUnhandeledMessagesByBusinessID_V3(businessID, 
                OPUS.Main.FKResoponseType.Payment);
            System.Data.DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("PaymentSpecificationResponse"));
            ds.Tables.Add(new DataTable("ReimbursedClaim"));
            
            //Creating Columns for PaymentSpecificationResponse
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID",  typeof(string));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID",     typeof(string));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount",   typeof(decimal));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate",     typeof(DateTime));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime",  typeof(DateTime));
            // These two columns tie a payment row back to its storage message: the message GUID
            // and the integer message id read from the fetched row.
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(Guid));
            ds.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));


            ds.Tables["ReimbursedClaim"].Columns.Add("RequestID",          typeof(Guid));
            // ReimbursedClaim rows carry the storage message id and the payment id, so each claim
            // can be matched to its payment row by either value.
            ds.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
            ds.Tables["ReimbursedClaim"].Columns.Add("ClaimID",            typeof(string));
            ds.Tables["ReimbursedClaim"].Columns.Add("Payment_ID",            typeof(string));
            ds.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount",        typeof(decimal));
            ds.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity",    typeof(string));
            ds.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID",    typeof(string));

            
            for(int i=0;i<dsResponse.Tables["SeFKResponseMessage"].Rows.Count;i++)
            {
                System.Xml.Serialization.XmlSerializer xSer 
                    = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType));

                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter Serializer =
                    new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();

                // The binder is set before Deserialize so stored type names resolve through the
                // program's own binder.
                Serializer.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                mStream = new MemoryStream((byte[]) (dsResponse.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]));
                returnMessageResponseType = Serializer.Deserialize(mStream);
                if(returnMessageResponseType.GetType() == 
                    typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {
                    returnMessageResponseType = 
                        (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)returnMessageResponseType;
                }
                if(returnMessageResponseType.GetType() ==
                    typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType))
                {
                    response =
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)returnMessageResponseType;
                }
                else
                {
                    response =
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)returnMessageResponseType;
                }
                // Payment messages must carry a PaymentSpecificationResponse2Type payload; any
                // other Item type throws InvalidCastException and aborts the batch.
                responseMessage = 
                    (OPUS.DataAccess.Dental.TandenV4.PaymentSpecificationResponse2Type)response.Item;
                // ds is passed by ref and filled in place; the builder adds one payment row and
                // any claim rows for this message.
                this.AddPaymentResponseRow_V4(ref ds,
                    responseMessage,
                    dsResponse.Tables["SeFKResponseMessage"].Rows[i]);

                mStream.Close();
                responseMessage = null;
            }
            return ds;

        }
        
        /// <summary>
        /// Methods creates a row for use in the data table - 
        /// PaymentSpecificationResponse with the data supplied
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="response"></param>
        /// <param name="drResponse"></param>
        private void AddPaymentResponseRow_V4(ref System.Data.DataSet ds,  
            OPUS.DataAccess.Dental.TandenV4.PaymentSpecificationResponse2Type response,
            System.Data.DataRow drResponse)
        {
            // Adds one PaymentSpecificationResponse row for the payload and one ReimbursedClaim
            // row per reimbursed claim. Storage-side ids are copied from drResponse, which must
            // contain SeFKResponseMessageGUID, SeFKResponseMessageID and ReceivedTime.
            System.Data.DataRow row =
                ds.Tables["PaymentSpecificationResponse"].NewRow();

            System.Data.DataRow reimbursedRow = null;

            // The stored GUID value is turned into text and parsed back, so the column may hold a
            // Guid or its string form; DBNull becomes an empty string and makes the Guid
            // constructor throw.
            row["SeFKResponseMessageRequestID"]=new Guid(drResponse["SeFKResponseMessageGUID"].ToString());
            row["SeFKResponseMessageID"]=drResponse["SeFKResponseMessageID"];
            row["RequestID"]            = new Guid(response.requestid);
            row["ClinicID"]             = response.clinicid;
            row["PaymentID"]            = response.paymentid;
            row["TotalAmount"]          = response.totalamount;
            row["IssueDate"]            = response.issuedate;
            // The explicit cast requires a DateTime in ReceivedTime; DBNull would throw
            // InvalidCastException.
            row["ReceivedTime"]         = (System.DateTime)drResponse["ReceivedTime"];

            // The parent row is added first, before any claim rows for the same payment.
            ds.Tables["PaymentSpecificationResponse"].Rows.Add(row);

            // With no reimbursedclaim array the payment is still returned, just without child
            // rows.
            if(response.reimbursedclaim!=null)
            {
                for(int i=0;i<response.reimbursedclaim.Length;i++)
                {
                    reimbursedRow = ds.Tables["ReimbursedClaim"].NewRow();

                    reimbursedRow["SeFKResponseMessageID"]=drResponse["SeFKResponseMessageID"];
                    reimbursedRow["Payment_ID"]        =response.paymentid;
                    reimbursedRow["RequestID"]         =new Guid(response.requestid);
                    reimbursedRow["ClaimID"]           =response.reimbursedclaim[i].claimid;
                    reimbursedRow["ClaimAmount"]       =response.reimbursedclaim[i].claimamount;
                    // When the claim has no patient identity item, the column is left unset and
                    // stays DBNull.
                    if(response.reimbursedclaim[i].Item != null)
                    {
                        reimbursedRow["PatientIdentity"]   =response.reimbursedclaim[i].Item;
                    }
                    // A null original claim id also leaves its column as DBNull rather than
                    // storing null.
                    if(response.reimbursedclaim[i].originalclaimid!=null)
                    {
                        reimbursedRow["OriginalClaimID"]   =response.reimbursedclaim[i].originalclaimid;
                    }
                    ds.Tables["ReimbursedClaim"].Rows.Add(reimbursedRow);
                }
            }

        }
         /// <summary>
        /// Metoden fisker ut behandlet betalingsspesifikasjon fra BL
        /// </summary>
        /// <param name="requestID"></param>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns></returns>
        public System.Data.DataSet GetPaymentSpecificationByID_V4(System.Guid requestID, int SeFKResponseMessageID)
        {
            // Loads already-processed payment specifications for one lookup key and returns them
            // in the same two-table layout as GetPaymentSpecificationResponse_V4.
            TandenFetcher tf = new TandenFetcher();
            MemoryStream mStream = null;
            OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType response =
                null;
            object returnMessageResponseType = null;
            OPUS.DataAccess.Dental.TandenV4.PaymentSpecificationResponse2Type responseMessage =
                null;

            tf.LoginInfo = this.LoginInfo;
            DataSet dsResponse = null;
            // The request id picks the lookup. Guid.Empty means search by SeFKResponseMessageID;
            // any other GUID means search by request id, and the message id is then ignored. For
            // example, (Guid.Empty, 42) looks up message 42.
            if (requestID == System.Guid.Empty)
            {
                dsResponse = tf.GetPaymentSpecificationByMessageID_V3(SeFKResponseMessageID);
            }
            else
            {
                dsResponse = tf.GetPaymentSpecificationByRequestID_V3(requestID);
            }

            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("PaymentSpecificationResponse"));
            ds.Tables.Add(new DataTable("ReimbursedClaim"));

            //Creating Columns for PaymentSpecificationResponse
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

            // Each stored row goes through the same deserialize, upgrade and cast steps as the
            // unhandled-message readers.
            for (int i = 0; i < dsResponse.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                ds.Tables["PaymentSpecificationResponse"].NewRow();

                System.Xml.Serialization.XmlSerializer xSer
                    = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType));

                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter Serializer =
                    new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();

                // The binder is set before Deserialize, so stored type names resolve the same way
                // here as in every other reader.
                Serializer.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                mStream = new MemoryStream((byte[])(dsResponse.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]));
                returnMessageResponseType = Serializer.Deserialize(mStream);
                if(returnMessageResponseType.GetType() == 
                    typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {
                    returnMessageResponseType = 
                        (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)returnMessageResponseType;
                }
                if(returnMessageResponseType.GetType() == 
                    typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType))
                {
                    response =
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)returnMessageResponseType;
                }
                else
                {
                    response =
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)returnMessageResponseType;
                }

                // The payload must be a PaymentSpecificationResponse2Type; otherwise the cast
                // throws and no DataSet is returned.
                responseMessage = (OPUS.DataAccess.Dental.TandenV4.PaymentSpecificationResponse2Type)response.Item;
                AddPaymentResponseRow_V4(ref ds,
                    responseMessage,
                    dsResponse.Tables["SeFKResponseMessage"].Rows[i]);

                mStream.Close();
                responseMessage = null;
            }
            return ds;
        }

        /// <summary>
        /// Nulstiller alle request i kallkodetabellen som iforbindelse med svaret.
        /// </summary>
        /// <param name="seFKResponseID"></param>
        /// <param name="faktID"></param>
        /// <returns></returns>
        public bool ResetSeClaimMessageTreated_V4(int seFKResponseID, int faktID)
        {
            // Clears "treated" markers linked to one stored response. The dental contract flag for
            // faktID is always reset first. If the fetched message has payment data, claim markers
            // are reset per reimbursed claim; otherwise they are reset by faktID.
            bool ret = false;
            TandenFetcher tf = new TandenFetcher();
            MemoryStream mStream = null;
            object  returnMessageResponseType  = null;
            OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType response = 
                 null;
            OPUS.DataAccess.Dental.TandenV4.PaymentSpecificationResponse2Type responseMessage =
                 null;

            tf.LoginInfo = this.LoginInfo;
            // The modifier gets the same LoginInfo as the fetcher, so reads and updates run under
            // one login.
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = this.LoginInfo;
           
            // The fetched DataSet must contain a "SeFkPatientActor" table; its row count decides
            // which reset path follows.
            DataSet dsResponse = tf.GetSeFKResponseMessageByID_V3(seFKResponseID);

            //set treated to 0 on SeDentalContract
            tm.ResetSeDentalContractTreated_V3(faktID);

            // Rows in SeFkPatientActor are taken to mean a payment response, whose claims are
            // reset one by one from the stored message.
            if (dsResponse.Tables["SeFkPatientActor"].Rows.Count > 0){ 
            // Hvis svaret er av typen Payment
                System.Xml.Serialization.XmlSerializer xSer
                    = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType));

                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter Serializer =
                    new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();

                Serializer.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                // Only the first row's message is read; any further rows in the table are not
                // used.
                mStream = new MemoryStream((byte[])(dsResponse.Tables["SeFkPatientActor"].Rows[0]["XMLMessage"]));
                returnMessageResponseType = Serializer.Deserialize(mStream);
                if (returnMessageResponseType.GetType() == 
                    typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {
                    returnMessageResponseType =
                        (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)
                                returnMessageResponseType;
                }
                if(returnMessageResponseType.GetType() ==
                   typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType))
                {
                    response =
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)
                                returnMessageResponseType;
                }
                else
                {
                    response =
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)returnMessageResponseType;
                }
                responseMessage =
                    (OPUS.DataAccess.Dental.TandenV4.PaymentSpecificationResponse2Type)response.Item;
                // The result here depends on the claims. It is true when at least one reimbursed
                // claim was reset and false when the payment lists none.
                ret = this.ResetPaymentSpecRow_V4(responseMessage, ref tm);
                 mStream.Close();
                 responseMessage = null;
            }
            else
            {
                // Without a payment message, claim markers are reset by faktID, and the method
                // reports success without checking any result from the modifier.
                tm.ResetSeClaimMessageTreated_V3(faktID);
                ret = true;
            }

            return ret;
        }
        /// <summary>
        /// Method that resets the requested data
        /// </summary>
        /// <param name="response"></param>
        /// <param name="mod"></param>
        private bool ResetPaymentSpecRow_V4(
            OPUS.DataAccess.Dental.TandenV4.PaymentSpecificationResponse2Type response,
            ref TandenModifier mod)
        {
            //set treated to 0 in paymentSpec, Only treated this time!
            bool ret = false;
            // Resets the treated marker once per reimbursed claim in the payment, through the
            // shared modifier passed in. It returns true only if the claim array exists and has at
            // least one entry; a null or empty array returns false.
            if (response.reimbursedclaim != null)
            {
                for (int i = 0; i < response.reimbursedclaim.Length; i++)
                {

                    string test = "";

                    // Each call passes the claim's claimid as the second argument; three
                    // reimbursed claims lead to three reset calls.
                    mod.ResetSeClaimMessageTreated_V3(test, response.reimbursedclaim[i].claimid);
                    ret = true;
                }
            }
            return ret;
        }


        /// <summary>
        /// Creates an empty patient response type to indicate that
        /// that no patients were found at the receiver
        /// </summary>
        /// <returns>Returns an empty patient response type</returns>
        public virtual OPUS.DataAccess.Dental.TandenV4.CheckPatientResponse3Type GetEmptyPatientResponseType_V4(
            System.DateTime birthDate, string orgNo)
        {
            // Builds a CheckPatientResponse3Type that marks the patient as not eligible. It sets
            // zero amounts, fixed dates and null atb and subscription. Only orgNo is copied from
            // the arguments.
            OPUS.DataAccess.Dental.TandenV4.HighCostDetails2Type highCostDetails = 
                new OPUS.DataAccess.Dental.TandenV4.HighCostDetails2Type();
            OPUS.DataAccess.Dental.TandenV4.CheckPatientResponse3Type patientResponse = 
                new OPUS.DataAccess.Dental.TandenV4.CheckPatientResponse3Type();
            //Initialize highcostdetails element
            highCostDetails.amount            		= System.Decimal.Zero;
            // The three high-cost dates share one fixed value and the amount is zero, so every
            // empty response carries identical high-cost details.
            highCostDetails.lasttreatmentdate       = new System.DateTime( 1901,1,1 );
            highCostDetails.startdate               = new System.DateTime( 1901,1,1 );
            highCostDetails.enddate                 = new System.DateTime( 1901,1,1 );

            // atb and subscription stay null, so readers of this response must check them for null
            // before use.
            patientResponse.atb                     =  null; 
            patientResponse.birthdate               =  System.DateTime.MinValue;
            patientResponse.eligble                 =  false;
            patientResponse.highcostdetails         =  highCostDetails;
            patientResponse.organizationnumber      =  orgNo;
            // The request id is stored as the text form of Guid.Empty, because the type holds
            // request ids as strings.
            patientResponse.requestid               =  System.Guid.Empty.ToString();
            patientResponse.subscription            =  null;
         
            return patientResponse;
        }
        /// <summary>
        /// Fisker ut men ikke behandler errorresponse meldingene
        /// </summary>
        /// <param name="businessID"></param>
        /// <returns>DataSet som inneholder de behandlede errorresponsene</returns>
        public virtual System.Data.DataSet GetErrorResponse_V4(int businessID)
        {
            // The single-argument overload forwards to the two-argument form with Guid.Empty as
            // the request id, so both overloads share one query and one table layout.
            return GetErrorResponse_V4(businessID, System.Guid.Empty);
        }

        /// <summary>
        /// Fisker ut men ikke behandler errorresponse meldingene
        /// </summary>
        /// <returns>DataSet som inneholder de behandlede errorresponsene</returns>
        public virtual System.Data.DataSet GetErrorResponse_V4(int businessID, Guid requestID)
        {
            // Reads unhandled Error messages for the business and request and writes one
            // ErrorResponse row per error entry. Every row repeats the message's request id and
            // storage ReceivedTime. The messages are only read here, and nothing is marked as
            // processed.
            TandenFetcher tf = new TandenFetcher();
            MemoryStream mStream = null;
            object returnMessageResponseType = null;
            OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType response =
                null;

            OPUS.DataAccess.Dental.TandenV4.ErrorMessageType errorResponse = 
                null;
            tf.LoginInfo = this.LoginInfo;
            DataSet dsResponse = tf.GetUnhandeledMessagesByBusinessID_V3(businessID, OPUS.Main.FKResoponseType.Error, 
                requestID);

            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("ErrorResponse"));
            DataRow dr = null;
      
            ds.Tables["ErrorResponse"].Columns.Add("RequestID",    typeof(System.Guid));
            ds.Tables["ErrorResponse"].Columns.Add("ErrorCode",    typeof(string));
            ds.Tables["ErrorResponse"].Columns.Add("ErrorText",    typeof(string));
            ds.Tables["ErrorResponse"].Columns.Add("ErrorDetails", typeof(string));
            ds.Tables["ErrorResponse"].Columns.Add("ReceivedTime", typeof(System.DateTime));

            for(int i=0;i<dsResponse.Tables["SeFKResponseMessage"].Rows.Count;i++)
            {
                dr = null;
                System.Xml.Serialization.XmlSerializer xSer 
                    = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType));

                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter Serializer =
                    new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();

                // The binder is attached before deserializing, as in the other readers.
                Serializer.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                mStream = new MemoryStream((byte[]) (dsResponse.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]));
                returnMessageResponseType = Serializer.Deserialize(mStream);
                if(returnMessageResponseType.GetType() == 
                    typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {
                    returnMessageResponseType =
                        (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)returnMessageResponseType;
                }
                // Unlike the other readers, this one casts to V4 only when the runtime type is
                // exactly V4. Any other type skips both branches and leaves response as it was
                // before this message.
                if(returnMessageResponseType.GetType() ==
                    typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType))
                {
                    response =
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)
                            (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)returnMessageResponseType;
                }
                else if (returnMessageResponseType.GetType() ==
                    typeof(OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType))
                {
                    response =
                        (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)returnMessageResponseType;
                }
                
                // The payload must be an ErrorMessageType; any other Item type throws
                // InvalidCastException and aborts the method.
                errorResponse = 
                    (OPUS.DataAccess.Dental.TandenV4.ErrorMessageType)response.Item;

                mStream.Close();
                
                // A message with a null error array adds no rows at all.
                if(errorResponse.error != null)
                {
                    for( int j=0;j<errorResponse.error.Length;j++)
                    {
                        // Each error entry becomes its own row. For example, a message with three
                        // errors yields three rows with the same RequestID and ReceivedTime but
                        // different codes and texts.
                        dr = ds.Tables["ErrorResponse"].NewRow();
                        dr["RequestID"]     = new System.Guid(errorResponse.requestid);
                        dr["ErrorCode"]     = errorResponse.error[j].errorcode;
                        // DataRow lookup by column name falls back to a case-insensitive match
                        // when no exact name exists, so "Errortext" reaches the ErrorText column.
                        dr["Errortext"]     = errorResponse.error[j].errortext;
                        // Null details are left as DBNull in ErrorDetails.
                        if(errorResponse.error[j].errordetails != null)
                        {
                            dr["ErrorDetails"]  = errorResponse.error[j].errordetails;
                        }
                        dr["ReceivedTime"]  = (System.DateTime)dsResponse.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                    
                    ds.Tables["ErrorResponse"].Rows.Add(dr);
                }
            }
        }
            return ds;
        }

        /// <summary>
        /// Converts an ErrorResponse to an OpusException
        /// </summary>
        /// <param name="errorResponse"></param>
        /// <param name="createErrorMessage"></param>
        /// <returns></returns>
        public OPUS.General.OpusException GetOpusException_V4(OPUS.DataAccess.Dental.TandenV4.ErrorResponseType errorResponse,bool createErrorMessage)
        {
            // Builds an OpusException from a V4 error response. If error is null, the exception
            // made with an empty message is returned as is and its ErrorTable is left untouched.
            General.OpusException returnException = new OPUS.General.OpusException("");
            DataRow row = null;
            string errorText = "";
            
            if(errorResponse.error != null)
            {
                // With createErrorMessage set, the error texts are joined, each followed by "\n".
                // For example, errors "A" and "B" give the message "A\nB\n"; without the flag the
                // message stays empty.
                if (createErrorMessage)
                {
                    for(int i=0;i<errorResponse.error.Length;i++)
                    {
                        errorText = errorText + errorResponse.error[i].errortext + "\n";
                    }
                }
                returnException = new General.OpusException(errorText);
                
                // ErrorTable rows are added for every error whether or not the message text was
                // built. The ErrorTable must have ErrorCode, Errortext and ErrorDetail columns or
                // a matching name.
                for(int i=0;i<errorResponse.error.Length;i++)
                {
                    row = returnException.ErrorTable.NewRow();
                    row["ErrorCode"]    = errorResponse.error[i].errorcode;
                    row["Errortext"]    = errorResponse.error[i].errortext;
                    row["ErrorDetail"] = errorResponse.error[i].errordetails;
                    returnException.ErrorTable.Rows.Add(row);
                }

            }

            return returnException;
        }
    
    
    
}
}
