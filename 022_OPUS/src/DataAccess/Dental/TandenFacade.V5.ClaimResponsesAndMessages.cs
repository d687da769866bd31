/*
 * Builds DataSets from stored Tanden response messages. Unhandled claim and reverse-claim
 * responses become ClaimResponse, ItemResult and CommentaryDetail rows, and subscription responses
 * become ContractResponse and CommentaryDetails rows. Each stored payload is binary-deserialized
 * and lifted step by step to the V5 GetMessageResponseType by a helper. Its Item is then matched
 * by exact runtime type and handed to an overloaded row-adding method that writes into the dataset
 * passed by reference. The remaining public methods create a TandenFetcher carrying this facade's
 * LoginInfo and delegate to one of its V3 or V4 queries. Any exception in those methods becomes
 * null, or 0 for the claim count.
 */
using System;
using System.IO;
using System.Data;
using System.Collections.Generic;
using System.Data.SqlClient;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV5;
using Ionic.Zip;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Helpers;
using FKV5SDRL = OPUS.DataAccess.Dental.TandenV5;
using Main = OPUS.Main;
using GetMessageResponseType_V2 = OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType;
using GetMessageResponseType_V3 = OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType;
using GetMessageResponseType_V4 = OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType;
using GetMessageResponseType_V5 = OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType;

 
namespace OPUS.DataAccess.Dental
{
    using Main = OPUS.Main;
    public partial class TandenFacade : Base
    {
        #region V5

        #region Fetching GetMessagesResponses. In Facede. Simple Query. Returns DataTable

        /// <summary>
        /// Follows the same flow as the V4 fetch, but every payload is upgraded to the V5 message
        /// type before dispatch, and rows are added by the AddClaimResponseRow_V5 overloads. Only
        /// messages whose Item is one of the five claim response types checked below produce rows.
        /// </summary>
        public DataSet GetSubmitClaimResponse_V5(int businessID, Guid requestID)
        {
            TandenFetcher TandenFetcher = new TandenFetcher();
            TandenFetcher.LoginInfo = this.LoginInfo;
            MemoryStream ms = null;
            object resultObject = null;
            GetMessageResponseType_V5 response = null;
            ClaimResponseType SubmitClaimResponse = null;
            ReverseClaimResponseType ReverseClaimResponse = null;
            ReverseClaimResponse2Type ReverseClaimResponse2 = null;
            SubmitClaimResponse3Type submitClaimResponse3 = null;
            SubmitClaimResponse4Type submitClaimResponse4 = null;

            // The fetcher is asked for the Claim, ReverseClaim and ReverseClaim2 message kinds,
            // and requestID is passed to it unchanged.
            List<Main.FKResoponseType> FKResponseTypeList = new List<Main.FKResoponseType>();
            FKResponseTypeList.Add(Main.FKResoponseType.Claim);
            FKResponseTypeList.Add(Main.FKResoponseType.ReverseClaim);
            FKResponseTypeList.Add(Main.FKResoponseType.ReverseClaim2);
            // Fetching ClaimResponses from DB.
            DataSet dsClaimResponse = TandenFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResponseTypeList, requestID);

            // The row-adding overloads and callers look these tables up by these exact names.
            // ClaimAmount is typed decimal and ClaimStatus string, so values written into them are
            // converted by the DataRow; for example, a status of 1 is stored as "1".
            DataSet returnDataSet = new DataSet();

            returnDataSet.Tables.Add(new DataTable("ClaimResponse"));
            returnDataSet.Tables.Add(new DataTable("ItemResult"));
            returnDataSet.Tables["ClaimResponse"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["ClaimResponse"].Columns.Add("ClaimID", typeof(string));
            returnDataSet.Tables["ClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
            returnDataSet.Tables["ClaimResponse"].Columns.Add("ClaimStatus", typeof(string));
            returnDataSet.Tables["ClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            
            returnDataSet.Tables["ItemResult"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
            returnDataSet.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(string));
            returnDataSet.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(String));

            // The claim overloads write to this singular CommentaryDetail table. The contract
            // method further down uses the plural name CommentaryDetails instead.
            returnDataSet.Tables.Add(new DataTable("CommentaryDetail"));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(String));

            for (int i=0;i<dsClaimResponse.Tables["SeFKResponseMessage"].Rows.Count;i++)
            {
                returnDataSet.Tables["ClaimResponse"].NewRow();
                XmlSerializer deSerializer = new XmlSerializer(typeof(GetMessageResponseType_V5));

                // Desirializing XMLMessage stream and  Typecast it to GetMessageResponseType
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter deserialisator = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                // The binder is set before Deserialize, so type resolution for the stored payload
                // goes through BusinessLogicSerializationBinder.
                deserialisator.Binder = new BusinessLogicSerializationBinder();
                ms = new MemoryStream((Byte[])dsClaimResponse.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                // The deserialized object can be any of the V2 to V5 message types, depending on
                // the version in which the row was stored.
                resultObject = deserialisator.Deserialize(ms);
                // Normalises the object to V5, so the dispatch below only has to recognise V5 item
                // types.
                response = GetMessageResponseType_V5(resultObject);
                if (response != null)
                {
                    // Uses an exact runtime type comparison. An Item of any other type, including
                    // a subclass of one of these, adds nothing for this message.
                    if (response.Item.GetType() == typeof(ClaimResponseType))
                    {
                         SubmitClaimResponse = (ClaimResponseType)response.Item;
                         AddClaimResponseRow_V5(ref returnDataSet, SubmitClaimResponse, dsClaimResponse.Tables["SeFKResponseMessage"].Rows[i]);
                         ms.Close();

                    }
                    else if (response.Item.GetType() == typeof(ReverseClaimResponseType))
                    {
                         ReverseClaimResponse = (ReverseClaimResponseType)response.Item;
                         AddClaimResponseRow_V5(ref returnDataSet, ReverseClaimResponse, dsClaimResponse.Tables["SeFKResponseMessage"].Rows[i]);
                         ms.Close();
                    }
                    else if (response.Item.GetType() == typeof(ReverseClaimResponse2Type))
                    {
                        ReverseClaimResponse2 = (ReverseClaimResponse2Type)response.Item;
                         AddClaimResponseRow_V5(ref returnDataSet, ReverseClaimResponse2, dsClaimResponse.Tables["SeFKResponseMessage"].Rows[i]);
                         ms.Close();
                    }
                    else if (response.Item.GetType() == typeof(SubmitClaimResponse3Type))
                    {
                        submitClaimResponse3 = (SubmitClaimResponse3Type)response.Item;
                        AddClaimResponseRow_V5(ref returnDataSet, submitClaimResponse3, dsClaimResponse.Tables["SeFKResponseMessage"].Rows[i]);
                        ms.Close();
                    }
                    else if (response.Item.GetType() == typeof(SubmitClaimResponse4Type))
                    {
                        submitClaimResponse4 = (SubmitClaimResponse4Type)response.Item;
                        AddClaimResponseRow_V5(ref returnDataSet, submitClaimResponse4, dsClaimResponse.Tables["SeFKResponseMessage"].Rows[i]);
                        ms.Close();
                    }
                }

                // These are cleared at the end of each iteration so that no typed response is held
                // over to the next message.
                SubmitClaimResponse = null;
                submitClaimResponse3 = null;
                submitClaimResponse4 = null;
                ReverseClaimResponse = null;
                ReverseClaimResponse2 = null;
            }
            // There is one ClaimResponse row per recognised message. Rows in ItemResult and
            // CommentaryDetail are tied back to it only by RequestID.
            return returnDataSet;
        }

        #endregion 

        #region GetMessageResponseType

        /// <summary>
        /// Upgrades a deserialized message one version at a time through explicit casts; for
        /// example, a V2 object becomes V3, then V4, then V5. Each version therefore needs a cast
        /// only from its immediate predecessor. Matching uses exact GetType equality, and any other
        /// object is cast straight to V5. The argument must not be null, because GetType is called
        /// on it first.
        /// </summary>
        private GetMessageResponseType_V5 GetMessageResponseType_V5(object messageResponseObject)
        {
            GetMessageResponseType_V4 messageResponseV4;
            GetMessageResponseType_V3 messageResponseV3;
            GetMessageResponseType_V2 messageResponseV2;

            if (messageResponseObject.GetType() == typeof(GetMessageResponseType_V2))
            {
                // as cannot yield null here, because the exact type was confirmed just above.
                messageResponseV2 = messageResponseObject as GetMessageResponseType_V2;
                messageResponseV3 = (GetMessageResponseType_V3)messageResponseV2;
                messageResponseV4 = (GetMessageResponseType_V4)messageResponseV3;
                return (GetMessageResponseType_V5)messageResponseV4;
            }
            else if (messageResponseObject.GetType() == typeof(GetMessageResponseType_V3))
            {
                messageResponseV3 = messageResponseObject as GetMessageResponseType_V3;
                messageResponseV4 = (GetMessageResponseType_V4)messageResponseV3;
                return (GetMessageResponseType_V5)messageResponseV4;
            }
            else if (messageResponseObject.GetType() == typeof(GetMessageResponseType_V4))
            {
                messageResponseV4 = messageResponseObject as GetMessageResponseType_V4;
                return (GetMessageResponseType_V5)messageResponseV4;
            }
            else
            {
                return (GetMessageResponseType_V5)messageResponseObject;
            }
        }

        #endregion GetMessageResponseType

        #region Adding ClaimResponse rows V5

        /// <summary>
        /// Handles a reverse-claim response: correctioncaseid becomes ClaimID and status becomes
        /// ClaimStatus. ClaimAmount stays DBNull, and no item or commentary rows are written.
        /// requestid must be a GUID string, or the Guid constructor throws FormatException.
        /// </summary>
        private void AddClaimResponseRow_V5(ref DataSet ds, ReverseClaimResponseType response, DataRow drResponse)
        {
                DataRow claimResponseRow = ds.Tables["ClaimResponse"].NewRow();
                claimResponseRow["RequestID"] = new Guid(response.requestid);
                claimResponseRow["ClaimID"] = response.correctioncaseid;
                claimResponseRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
                claimResponseRow["ClaimStatus"] = response.status;
                ds.Tables["ClaimResponse"].Rows.Add(claimResponseRow);
        }

        /// <summary>
        /// Does the same as the plain reverse overload, but keeps only commentary entries whose id
        /// equals "1", while the submit and pre-assessment overloads copy every entry. Id is an int
        /// column, so the DataRow converts "1" to 1 on assignment.
        /// </summary>
        private void AddClaimResponseRow_V5(ref DataSet ds, ReverseClaimResponse2Type response, DataRow drResponse)
        {
            DataRow commentaryRow = null;

                DataRow claimResponseRow = ds.Tables["ClaimResponse"].NewRow();
                claimResponseRow["RequestID"] = new Guid(response.requestid);
                claimResponseRow["ClaimID"] = response.correctioncaseid;
                claimResponseRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
                claimResponseRow["ClaimStatus"] = response.status;
                ds.Tables["ClaimResponse"].Rows.Add(claimResponseRow);
                if (response.commentary != null)
                {
                    foreach (CommentaryType comp in response.commentary)
                    {
                        if (comp.id == "1")
                        {
                            commentaryRow = ds.Tables["CommentaryDetail"].NewRow();
                            commentaryRow["RequestID"] = new Guid(response.requestid);
                            commentaryRow["Id"] = comp.id;
                            commentaryRow["Code"] = comp.code;
                            commentaryRow["Commentary"] = comp.commentary;

                            ds.Tables["CommentaryDetail"].Rows.Add(commentaryRow);
                        }
                    }
                }  
        }

        /// <summary>
        /// Handles a plain claim response. Status starts at 1 (accepted) and becomes 2 (partially
        /// accepted) when failedreimbursement is present. Each failed reimbursement becomes an
        /// ItemResult row with status "D". For example, two failed items give ClaimStatus "2" and
        /// two ItemResult rows sharing the claim's RequestID.
        /// </summary>
        private void AddClaimResponseRow_V5(ref DataSet ds, ClaimResponseType response, DataRow drResponse)
        {
            DataRow itemResultRow = null;

            DataRow claimResponseRow = ds.Tables["ClaimResponse"].NewRow();
            claimResponseRow["RequestID"] = new Guid(response.requestid);
            claimResponseRow["ClaimID"] = response.claimid;
            claimResponseRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            
            // See claimstatus definition in Tandenstatus V4
            claimResponseRow["ClaimStatus"] = 1; // This is ok(claim accepted). If there are invalid items, the claim is partialy accepted and updated in next section.
                    
            // An empty amount string is stored as 0. Any other value goes through decimal.Parse
            // with the current culture, so "125.50" becomes 125.50 where '.' is the decimal
            // separator. A null amount is not equal to "", so it reaches decimal.Parse, which
            // throws ArgumentNullException.
            if (response.claimamount != "")
            {
                claimResponseRow["ClaimAmount"] = decimal.Parse(response.claimamount);
            }
            else
            {
                claimResponseRow["ClaimAmount"] = 0;
            }

            // The row is attached before the item loop. Setting status 2 later on the same DataRow
            // object still updates the row held by the table.
            ds.Tables["ClaimResponse"].Rows.Add(claimResponseRow);

            // Only null is checked here. An empty but present array adds no item rows, yet still
            // sets status 2.
            if (response.failedreimbursement  != null)
            {
                for (int i = 0; i < response.failedreimbursement.Length; i++)
                {
                    itemResultRow = ds.Tables["ItemResult"].NewRow();
                    itemResultRow["RequestID"] = new Guid(response.requestid);
                    // itemid is a string parsed with int.Parse, and a non-numeric value throws
                    // FormatException.
                    itemResultRow["ItemID"] = int.Parse(response.failedreimbursement[i].itemid);
                    itemResultRow["ItemStatus"] = "D"; // All error items handled as Declined. Declined=Afgewezen
                    itemResultRow["ReimbursementComment"] = response.failedreimbursement[i].reimbursementcomment;

                    ds.Tables["ItemResult"].Rows.Add(itemResultRow);
                }

                // See claimstatus definition in Tandenstatus V4
                claimResponseRow["ClaimStatus"] = 2; //  Claim is partialy accepted as there are failed denfical items.
            }
        }

        /// <summary>
        /// Handles a version 3 submit response. Amount and status are copied as given, each item
        /// result becomes an ItemResult row with its own status, and every commentary entry goes to
        /// CommentaryDetail. itemresult is read without a null check so it must be present, but
        /// commentary may be null.
        /// </summary>
        private void AddClaimResponseRow_V5(ref DataSet ds, SubmitClaimResponse3Type response, DataRow drResponse)
        {
            DataRow itemResultRow = null;
            DataRow claimResponseRow = ds.Tables["ClaimResponse"].NewRow();
            claimResponseRow["RequestID"] = new Guid(response.requestid);
            claimResponseRow["ClaimID"] = response.claimid;
            claimResponseRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            // claimamount and claimstatus are assigned as they are, and the DataRow converts them
            // to the column types decimal and string.
            claimResponseRow["ClaimAmount"] = response.claimamount;
            claimResponseRow["ClaimStatus"] = response.claimstatus;

            ds.Tables["ClaimResponse"].Rows.Add(claimResponseRow);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                itemResultRow = ds.Tables["ItemResult"].NewRow();
                itemResultRow["RequestID"] = new Guid(response.requestid);
                itemResultRow["ItemID"] = int.Parse(response.itemresult[i].itemid);
                itemResultRow["ItemStatus"] = response.itemresult[i].status;
                itemResultRow["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;

                ds.Tables["ItemResult"].Rows.Add(itemResultRow);
            }
            if (response.commentary != null)
            {
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    // itemResultRow is reused here to hold commentary rows, which go into
                    // CommentaryDetail, not ItemResult.
                    itemResultRow = ds.Tables["CommentaryDetail"].NewRow();
                    itemResultRow["RequestID"] = new Guid(response.requestid);
                    itemResultRow["Id"] = response.commentary[i].id;
                    itemResultRow["Code"] = response.commentary[i].code;
                    itemResultRow["Commentary"] = response.commentary[i].commentary;

                    ds.Tables["CommentaryDetail"].Rows.Add(itemResultRow);
                }
            }
        }

        /// <summary>
        /// Handles a version 4 submit response field by field, like the version 3 overload. The
        /// ClaimResponse row is added first, then item results, then every commentary entry, each
        /// keyed by the response's requestid.
        /// </summary>
        private void AddClaimResponseRow_V5(ref DataSet ds, SubmitClaimResponse4Type response, DataRow drResponse)
        {
            DataRow itemResultRow = null;
            DataRow claimResponseRow = ds.Tables["ClaimResponse"].NewRow();
            claimResponseRow["RequestID"] = new Guid(response.requestid);
            claimResponseRow["ClaimID"] = response.claimid;
            claimResponseRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            claimResponseRow["ClaimAmount"] = response.claimamount;
            claimResponseRow["ClaimStatus"] = response.claimstatus;

            ds.Tables["ClaimResponse"].Rows.Add(claimResponseRow);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                itemResultRow = ds.Tables["ItemResult"].NewRow();
                itemResultRow["RequestID"] = new Guid(response.requestid);
                itemResultRow["ItemID"] = int.Parse(response.itemresult[i].itemid);
                itemResultRow["ItemStatus"] = response.itemresult[i].status;
                itemResultRow["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;

                ds.Tables["ItemResult"].Rows.Add(itemResultRow);
            }
            if (response.commentary != null)
            {
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    itemResultRow = ds.Tables["CommentaryDetail"].NewRow();
                    itemResultRow["RequestID"] = new Guid(response.requestid);
                    itemResultRow["Id"] = response.commentary[i].id;
                    itemResultRow["Code"] = response.commentary[i].code;
                    itemResultRow["Commentary"] = response.commentary[i].commentary;

                    ds.Tables["CommentaryDetail"].Rows.Add(itemResultRow);
                }
            }

        }

        /// <summary>
        /// Handles a pre-assessment claim response. It writes to PreAssessmentClaimResponse instead
        /// of ClaimResponse and sets no amount. The dataset passed in must already contain that
        /// table and the ItemResult columns Diagnosis, Treatment, Tooth and Position, because they
        /// are looked up by name and not created here.
        /// </summary>
        private void AddPAClaimResponseRow_V5(ref DataSet ds, PreAssessmentClaimResponse3Type response, DataRow drResponse)
        {
            DataRow itemResultRow = null;
            DataRow paClaimResponseRow = ds.Tables["PreAssessmentClaimResponse"].NewRow();
            paClaimResponseRow["RequestID"] = new Guid(response.requestid);
            paClaimResponseRow["ClaimID"] = response.claimid;
            paClaimResponseRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            paClaimResponseRow["ClaimStatus"] = response.claimstatus;

            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(paClaimResponseRow);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                itemResultRow = ds.Tables["ItemResult"].NewRow();
                itemResultRow["RequestID"] = new Guid(response.requestid);
                itemResultRow["ItemID"] = int.Parse(response.itemresult[i].itemid);
                itemResultRow["ItemStatus"] = response.itemresult[i].status;
                itemResultRow["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                // The four optional item fields are written only when non-null, so a missing
                // diagnosis, treatment, tooth or position leaves that column DBNull.
                if (response.itemresult[i].diagnosis != null)
                {
                    itemResultRow["Diagnosis"] = response.itemresult[i].diagnosis;
                }
                if (response.itemresult[i].treatment != null)
                {
                    itemResultRow["Treatment"] = response.itemresult[i].treatment;
                }
                if (response.itemresult[i].tooth != null)
                {
                    itemResultRow["Tooth"] = response.itemresult[i].tooth;
                }
                if (response.itemresult[i].position != null)
                {
                    itemResultRow["Position"] = response.itemresult[i].position;
                }

                ds.Tables["ItemResult"].Rows.Add(itemResultRow);
            }
            if (response.commentary != null)
            {
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    itemResultRow = ds.Tables["CommentaryDetail"].NewRow();
                    itemResultRow["RequestID"] = new Guid(response.requestid);
                    itemResultRow["Id"] = response.commentary[i].id;
                    itemResultRow["Code"] = response.commentary[i].code;
                    itemResultRow["Commentary"] = response.commentary[i].commentary;

                    ds.Tables["CommentaryDetail"].Rows.Add(itemResultRow);
                }
            }
        }

        /// <summary>
        /// Handles a version 4 pre-assessment claim response, with the same mapping and the same
        /// table and column requirements as the version 3 overload.
        /// </summary>
        private void AddPAClaimResponseRow_V5(ref DataSet ds, PreAssessmentClaimResponse4Type response, DataRow drResponse)
        {
            DataRow itemResultRow = null;
            DataRow paClaimResponseRow = ds.Tables["PreAssessmentClaimResponse"].NewRow();
            paClaimResponseRow["RequestID"] = new Guid(response.requestid);
            paClaimResponseRow["ClaimID"] = response.claimid;
            paClaimResponseRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            paClaimResponseRow["ClaimStatus"] = response.claimstatus;

            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(paClaimResponseRow);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                itemResultRow = ds.Tables["ItemResult"].NewRow();
                itemResultRow["RequestID"] = new Guid(response.requestid);
                itemResultRow["ItemID"] = int.Parse(response.itemresult[i].itemid);
                itemResultRow["ItemStatus"] = response.itemresult[i].status;
                itemResultRow["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                if (response.itemresult[i].diagnosis != null)
                {
                    itemResultRow["Diagnosis"] = response.itemresult[i].diagnosis;
                }
                if (response.itemresult[i].treatment != null)
                {
                    itemResultRow["Treatment"] = response.itemresult[i].treatment;
                }
                if (response.itemresult[i].tooth != null)
                {
                    itemResultRow["Tooth"] = response.itemresult[i].tooth;
                }
                if (response.itemresult[i].position != null)
                {
                    itemResultRow["Position"] = response.itemresult[i].position;
                }

                ds.Tables["ItemResult"].Rows.Add(itemResultRow);
            }
            if (response.commentary != null)
            {
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    itemResultRow = ds.Tables["CommentaryDetail"].NewRow();
                    itemResultRow["RequestID"] = new Guid(response.requestid);
                    itemResultRow["Id"] = response.commentary[i].id;
                    itemResultRow["Code"] = response.commentary[i].code;
                    itemResultRow["Commentary"] = response.commentary[i].commentary;

                    ds.Tables["CommentaryDetail"].Rows.Add(itemResultRow);
                }
            }
        }

        /// <summary>
        /// Handles a pre-assessment STB response. It adds one PreAssessmentSTBResponse row with
        /// pastbid, pastbstatus and the validfrom/validto range, then copies every commentary entry
        /// to CommentaryDetail. The target table and its columns must already exist in the dataset
        /// passed in.
        /// </summary>
        private void AddPASTBResponseRow_V5(ref DataSet ds, PreAssessmentSTBResponse3Type response, DataRow drResponse)
        {
            DataRow commentaryRow = null;
            DataRow paSTBResponseRow = ds.Tables["PreAssessmentSTBResponse"].NewRow();
            paSTBResponseRow["RequestID"] = new Guid(response.requestid);
            paSTBResponseRow["PatientSTBId"] = response.pastbid;
            paSTBResponseRow["PatientSTBStatus"] = response.pastbstatus;
            paSTBResponseRow["ValidFrom"] = response.validfrom;
            paSTBResponseRow["ValidTo"] = response.validto;
            paSTBResponseRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];

            ds.Tables["PreAssessmentSTBResponse"].Rows.Add(paSTBResponseRow);

            if (response.commentary != null)
            {
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    commentaryRow = ds.Tables["CommentaryDetail"].NewRow();
                    commentaryRow["RequestID"] = new Guid(response.requestid);
                    commentaryRow["Id"] = response.commentary[i].id;
                    commentaryRow["Code"] = response.commentary[i].code;
                    commentaryRow["Commentary"] = response.commentary[i].commentary;

                    ds.Tables["CommentaryDetail"].Rows.Add(commentaryRow);
                }
            }
        }
        #endregion

        /// <summary>
        /// This is a thin wrapper: any exception from the fetcher is swallowed and returned as
        /// null, so callers must check for null rather than catch an exception.
        /// </summary>
        public DataSet GetClaimMessageByClinicID_V5(string clinicID)
        {
            try
            {
                TandenFetcher TandenFetcher = new TandenFetcher();
                TandenFetcher.LoginInfo = this.LoginInfo;
                return TandenFetcher.GetClaimMessageByClinicID_V3(clinicID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        #region Methods that return information about dental care contracts in DataSet format

            /// <summary>
            /// Reads the unhandled Subscription messages for the business. Each dental care
            /// notification response becomes a ContractResponse row plus CommentaryDetails rows,
            /// and messages with any other Item type are skipped.
            /// </summary>
            public DataSet GetDentalCareContractResponse_V5(int businessID)
        {
                TandenFetcher TandenFetcher = new TandenFetcher();
                TandenFetcher.LoginInfo = this.LoginInfo;
                MemoryStream ms = null;
                object resultObject = null;
                GetMessageResponseType_V5 response = null;
                SubscriptionDentalCareNotificationResponse4Type subscriptionDentalCareNotificationResponse = null;
                // This fetcher overload takes a single message kind rather than a list, and no
                // request id.
                DataSet dsClaimResponse = TandenFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.Subscription);
                DataSet returnDataSet = new DataSet();


                returnDataSet.Tables.Add(new DataTable("ContractResponse"));
                returnDataSet.Tables["ContractResponse"].Columns.Add("RequestID", typeof(Guid));
                returnDataSet.Tables["ContractResponse"].Columns.Add("ContractID", typeof(long));
                returnDataSet.Tables["ContractResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
                returnDataSet.Tables["ContractResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
                returnDataSet.Tables["ContractResponse"].Columns.Add("RfrID", typeof(long));
                returnDataSet.Tables["ContractResponse"].Columns.Add("RfrStatus", typeof(int));

                // This table is named CommentaryDetails, in the plural, unlike the claim response
                // dataset. Readers of this result must use this name.
                returnDataSet.Tables.Add(new DataTable("CommentaryDetails"));
                returnDataSet.Tables["CommentaryDetails"].Columns.Add("RequestID", typeof(Guid));
                returnDataSet.Tables["CommentaryDetails"].Columns.Add("Id", typeof(int));
                returnDataSet.Tables["CommentaryDetails"].Columns.Add("Code", typeof(int));
                returnDataSet.Tables["CommentaryDetails"].Columns.Add("Commentary", typeof(String));

                for (int i = 0; i < dsClaimResponse.Tables["SeFKResponseMessage"].Rows.Count; i++)
                {
                    XmlSerializer deSerializer = new XmlSerializer(typeof(GetMessageResponseType_V5));

                    // Desirializing XMLMessage stream and  Typecast it to GetMessageResponseType V5
                    System.Runtime.Serialization.Formatters.Binary.BinaryFormatter deserialisator = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                    deserialisator.Binder = new BusinessLogicSerializationBinder();
                    ms = new MemoryStream((Byte[])dsClaimResponse.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                    resultObject = deserialisator.Deserialize(ms);
                    // The stream is closed straight after deserialization, because only the
                    // deserialized object is inspected from here on.
                    ms.Close();
                    response = GetMessageResponseType_V5(resultObject);
                    // Uses an exact type match, so only
                    // SubscriptionDentalCareNotificationResponse4Type items add rows.
                    if (response.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
                    {
                        subscriptionDentalCareNotificationResponse = (SubscriptionDentalCareNotificationResponse4Type)response.Item;
                        // ReceivedTime is taken from the stored message row and passed in, because
                        // the helper never sees that row.
                        DateTime rt = (DateTime)dsClaimResponse.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                        this.AddDentalCareContractResponseV4_V5(subscriptionDentalCareNotificationResponse, returnDataSet, rt);
                    }
                }

                return returnDataSet;
            }

            /// <summary>
            /// Maps one subscription response to a ContractResponse row. contractid must be a
            /// numeric string for long.Parse. totalreimbursementamount and rfrid are parsed only
            /// when present and otherwise left DBNull.
            /// </summary>
            private void AddDentalCareContractResponseV4_V5(SubscriptionDentalCareNotificationResponse4Type contractResponseV4, DataSet returnDataSet, DateTime receivedTime)
        {
            DataRow contractRow = returnDataSet.Tables["ContractResponse"].NewRow();
            contractRow["RequestID"] = new Guid(contractResponseV4.requestid);
            contractRow["ContractID"] = long.Parse(contractResponseV4.contractid);
            if (contractResponseV4.totalreimbursementamount != null)
            {
                // decimal.Parse uses the current culture, so the decimal separator in the stored
                // string has to match that culture.
                contractRow["AtbUsageTotal"] = decimal.Parse(contractResponseV4.totalreimbursementamount);
            }
            contractRow["ReceivedTime"] = receivedTime;
            if (contractResponseV4.rfrid != null)
            {
                contractRow["RfrID"] = long.Parse(contractResponseV4.rfrid);
            }
            // M, A and D map to the ManualHandling, Approved and Declined values written to the
            // int RfrStatus column. Any other rfrstatus leaves RfrStatus DBNull.
            if (contractResponseV4.rfrstatus == FKV5SDRL.RfrStatus.M)
            {
                contractRow["RfrStatus"] = Main.FKRfrStatus.ManualHandling; //"M";
            }
            else if (contractResponseV4.rfrstatus == FKV5SDRL.RfrStatus.A)
            {
                contractRow["RfrStatus"] = Main.FKRfrStatus.Approved; //"A";
            }
            else if (contractResponseV4.rfrstatus == FKV5SDRL.RfrStatus.D)
            {
                contractRow["RfrStatus"] = Main.FKRfrStatus.Declined; //"D";
            }

            returnDataSet.Tables["ContractResponse"].Rows.Add(contractRow);

            // Every commentary entry is copied. contractRow is reused for these CommentaryDetails
            // rows after the contract row has already been added.
            if (contractResponseV4.commentary != null)
            {
                for (int j = 0; j < contractResponseV4.commentary.Length; j++)
                {
                    contractRow = returnDataSet.Tables["CommentaryDetails"].NewRow();
                    contractRow["RequestID"] = new Guid(contractResponseV4.requestid);
                    contractRow["Id"] = contractResponseV4.commentary[j].id;
                    contractRow["Code"] = contractResponseV4.commentary[j].code;
                    contractRow["Commentary"] = contractResponseV4.commentary[j].commentary;

                    returnDataSet.Tables["CommentaryDetails"].Rows.Add(contractRow);

                }
            }
        }

        #endregion

        #endregion V5 functions

        #region V5

        /// <summary>
        /// Passes the clinic, actor and includeTreated values unchanged to the V3 fetcher query,
        /// and returns null on any exception.
        /// </summary>
        public DataSet GetClaimMessageInfoByClinicID_V5(string clinicID, int fkActorID, bool includeTreated)
        {
            try
            {
                TandenFetcher TandenFetcher = new TandenFetcher();
                TandenFetcher.LoginInfo = this.LoginInfo;
                return TandenFetcher.GetClaimMessageInfoByClinicID_V3(clinicID, fkActorID, includeTreated);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// includeInactiveContracts defaults to false and is forwarded to the V4 fetcher query. Any
        /// exception makes the method return null.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicID_V5(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
        {
            try
            {
                TandenFetcher TandenFetcher = new TandenFetcher();
                TandenFetcher.LoginInfo = this.LoginInfo;
                return TandenFetcher.GetSubscriptionInfoByClinicID_V4(clinicID, fkActorID, includeTreated, includeInactiveContracts);
            }
            catch (Exception)
            {
                return null;
            }
        }
                
        /// <summary>
        /// Follows the same wrapper pattern: a new fetcher carrying this facade's LoginInfo, one
        /// delegated call, and null on any exception.
        /// </summary>
        public DataSet GetUnHandledClaimMessageByClinicID_V5(string clinicID)
        {
            try
            {
                TandenFetcher TandenFetcher = new TandenFetcher();
                TandenFetcher.LoginInfo = this.LoginInfo;
                return TandenFetcher.GetUnHandledClaimMessageByClinicID_V3(clinicID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// The treated list is passed straight to the fetcher, and any exception makes the method
        /// return null.
        /// </summary>
        public DataSet GetDentalCareContractsByClinicID_V5(string clinicID, List<short> treated)
        {
            try
            {
                TandenFetcher TandenFetcher = new TandenFetcher();
                TandenFetcher.LoginInfo = this.LoginInfo;
                return TandenFetcher.GetDentalCareContractsByClinicID_V3(clinicID, treated);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Delegates the lookup by ID to the V3 fetcher query, and returns null on any exception.
        /// </summary>
        public DataSet GetClaimMessageByID_V5(int ID)
        {
            try
            {
                TandenFetcher TandenFetcher = new TandenFetcher();
                TandenFetcher.LoginInfo = this.LoginInfo;
                return TandenFetcher.GetClaimMessageByID_V3(ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Passes the record id list to the V3 fetcher query unchanged, and returns null on any
        /// exception.
        /// </summary>
        public DataSet GetClaimMessageByRecordID_V5(List<int> recordID)
        {
            try
            {
                TandenFetcher TandenFetcher = new TandenFetcher();
                TandenFetcher.LoginInfo = this.LoginInfo;
                return TandenFetcher.GetClaimMessageByRecordID_V3(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Passes the record id list to the V3 fetcher query for new claim messages, and returns
        /// null on any exception.
        /// </summary>
        public DataSet GetNewClaimMessageByRecordID_V5(List<int> recordID)
        {
            try
            {
                TandenFetcher TandenFetcher = new TandenFetcher();
                TandenFetcher.LoginInfo = this.LoginInfo;
                return TandenFetcher.GetNewClaimMessageByRecordID_V3(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Returns 0 when the fetcher throws, which is the same value as a genuine count of zero
        /// previous claims.
        /// </summary>
        public int CountPreviousClaims_V5(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            try
            {
                TandenFetcher TandenFetcher = new TandenFetcher();
                TandenFetcher.LoginInfo = this.LoginInfo;
                return TandenFetcher.CountPreviousClaims_V3(ClinicID, PatientID, date, onlyNonSubmitted);
            }
            catch (Exception)
            {
                return 0;
            }
        }

        /// <summary>
        /// Delegates the lookup by examination id to the V3 fetcher query, and returns null on any
        /// exception.
        /// </summary>
        public DataSet GetDentalExaminationById_V5(int ExaminationID)
        {
            try
            {
                TandenFetcher TandenFetcher = new TandenFetcher();
                TandenFetcher.LoginInfo = this.LoginInfo;
                return TandenFetcher.GetDentalExaminationById_V3(ExaminationID);
            }
            catch (Exception)
            {
                return null;
            }
        }
        #endregion V5
    }
}
