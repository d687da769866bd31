/*
 * Turns Tanden V7 web-service response objects into rows of an ADO.NET DataSet, and passes
 * database lookups of claims, contracts and examinations on to TandenFetcher. Each private
 * Add…Row_V7 overload parses the response's request id into a Guid and writes it as RequestID on a
 * header row and on all of its item and commentary rows, so the caller can link those rows
 * together. The caller's DataSet must already contain the named tables and columns. Each public
 * Get or Count method builds a new TandenFetcher, gives it this facade's LoginInfo, calls one
 * fetcher method, and turns any exception into null or 0.
 */
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.General;
using OPUS.Main;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region AddClaimResponse

        /// <summary>
        /// Copies a SubmitClaimResponse3Type into the ClaimResponse, ItemResult and
        /// CommentaryDetail tables. ReceivedTime is not part of the response object, so it is read
        /// from drResponse, which must hold a DateTime in that column or the cast throws.
        /// </summary>
        private void AddClaimResponseRow_V7(ref System.Data.DataSet ds, SubmitClaimResponse3Type response, DataRow drResponse)
        {
            DataRow drCommentaryDetail = null;
            //ClaimResponse
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();
            // new Guid(string) throws FormatException on text that is not a GUID. A malformed
            // requestid therefore stops the method before any row is added.
            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimAmount"] = response.claimamount;
            drClaimResponse["ClaimStatus"] = response.claimstatus;
            // The claim row is added before the items are parsed. If a later parse throws, this
            // row and any item rows already added stay in ds, because nothing here removes them.
            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);

            //ItemResult[]
            for (int i = 0; i < response.itemresult.Length; i++)
            {
                DataRow drItemResult = ds.Tables["ItemResult"].NewRow();
                drItemResult["RequestID"] = new Guid(response.requestid);
                // itemid arrives as text, and int.Parse throws on empty, non-numeric or
                // out-of-Int32-range input: "12" gives 12, but "12a" throws. itemresult is read
                // with no null check, so the response must carry an array; an empty array adds no
                // item rows.
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }

            //CommentaryDetail
            if (response.commentary != null)
            {
                // commentary is optional. When it is null the block is skipped, and otherwise each
                // entry becomes one CommentaryDetail row with the claim's RequestID.
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    // The variable declared at the top is reused, but each NewRow returns a fresh
                    // row, so rows already added are not changed.
                    drCommentaryDetail = ds.Tables["CommentaryDetail"].NewRow();
                    drCommentaryDetail["RequestID"] = new Guid(response.requestid);
                    drCommentaryDetail["Id"] = response.commentary[i].id;
                    drCommentaryDetail["Code"] = response.commentary[i].code;
                    drCommentaryDetail["Commentary"] = response.commentary[i].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(drCommentaryDetail);
                }
            }
        }

        /// <summary>
        /// Does the same mapping for SubmitClaimResponse4Type, and the shown code writes the same
        /// columns as the version 3 overload. Any extra field this type carries has to be given its
        /// own assignment here, or it will not reach the DataSet.
        /// </summary>
        private void AddClaimResponseRow_V7(ref System.Data.DataSet ds, SubmitClaimResponse4Type response, DataRow drResponse)
        {
            DataRow drCommentaryDetail = null;
            //ClaimResponse
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();
            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimAmount"] = response.claimamount;
            drClaimResponse["ClaimStatus"] = response.claimstatus;            
            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);

            //ItemResult[]
            for (int i = 0; i < response.itemresult.Length; i++)
            {
                DataRow drItemResult = ds.Tables["ItemResult"].NewRow();
                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }

            //CommentaryDetail
            if (response.commentary != null)
            {
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    drCommentaryDetail = ds.Tables["CommentaryDetail"].NewRow();
                    drCommentaryDetail["RequestID"] = new Guid(response.requestid);
                    drCommentaryDetail["Id"] = response.commentary[i].id;
                    drCommentaryDetail["Code"] = response.commentary[i].code;
                    drCommentaryDetail["Commentary"] = response.commentary[i].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(drCommentaryDetail);
                }
            }
        }

        /// <summary>
        /// Handles SubmitClaimResponse5Type, which adds an optional municipal amount to the claim
        /// row. Items and commentary are handled exactly as in the other claim overloads.
        /// </summary>
        private void AddClaimResponseRow_V7(ref System.Data.DataSet ds, SubmitClaimResponse5Type response, DataRow drResponse)
        {
            DataRow drCommentaryDetail = null;
            //ClaimResponse
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();
            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimAmount"] = response.claimamount;
            drClaimResponse["ClaimStatus"] = response.claimstatus;
            // The …Specified flag follows the XML serializer convention for optional value-type
            // elements. When it is false, MunicipalAmount is left unset, so the column holds
            // DBNull or its default value rather than a zero amount.
            if (response.municipalamountSpecified == true)
            {
                drClaimResponse["MunicipalAmount"] = response.municipalamount;
            }
            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);

            //ItemResult[]
            for (int i = 0; i < response.itemresult.Length; i++)
            {
                DataRow drItemResult = ds.Tables["ItemResult"].NewRow();
                drItemResult["RequestID"] = new Guid(response.requestid);
                // Same rule as the other overloads: every itemid must parse as an Int32, or the
                // method stops partway with the claim row already added.
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }

            //CommentaryDetail
            if (response.commentary != null)
            {
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    drCommentaryDetail = ds.Tables["CommentaryDetail"].NewRow();
                    drCommentaryDetail["RequestID"] = new Guid(response.requestid);
                    drCommentaryDetail["Id"] = response.commentary[i].id;
                    drCommentaryDetail["Code"] = response.commentary[i].code;
                    drCommentaryDetail["Commentary"] = response.commentary[i].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(drCommentaryDetail);
                }
            }
        }

        #endregion

        #region AddPAClaimResponse

        /// <summary>
        /// Copies a PreAssessmentClaimResponse3Type into PreAssessmentClaimResponse, ItemResult and
        /// CommentaryDetail. Unlike the claim overloads, the header row has no ClaimAmount, and
        /// item rows can also carry diagnosis, treatment, tooth and position.
        /// </summary>
        private void AddPAClaimResponseRow_V7(ref System.Data.DataSet ds, PreAssessmentClaimResponse3Type response, DataRow drResponse)
        {
            DataRow drCommentaryDetail = null;
            //PreAssessmentClaimResponse
            DataRow drPAClaimResponse = ds.Tables["PreAssessmentClaimResponse"].NewRow();
            drPAClaimResponse["RequestID"] = new Guid(response.requestid);
            drPAClaimResponse["ClaimID"] = response.claimid;
            // As in the claim overloads, the received time comes from drResponse and not from the
            // response object.
            drPAClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drPAClaimResponse["ClaimStatus"] = response.claimstatus;            
            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(drPAClaimResponse);

            //ItemResult[]
            for (int i = 0; i < response.itemresult.Length; i++)
            {                
                DataRow drItemResult = ds.Tables["ItemResult"].NewRow();
                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                // Each of the four optional item fields is written only when it is non-null, so a
                // missing field leaves its column unset. For example, an item with only tooth set
                // fills Tooth and leaves Diagnosis, Treatment and Position empty.
                if (response.itemresult[i].diagnosis != null)
                {
                    drItemResult["Diagnosis"] = response.itemresult[i].diagnosis;
                }
                if (response.itemresult[i].treatment != null)
                {
                    drItemResult["Treatment"] = response.itemresult[i].treatment;
                }
                if (response.itemresult[i].tooth != null)
                {
                    drItemResult["Tooth"] = response.itemresult[i].tooth;
                }
                if (response.itemresult[i].position != null)
                {
                    drItemResult["Position"] = response.itemresult[i].position;
                }
                // Each item row is added once all its optional columns are filled; a
                // pre-assessment response with N items adds exactly N ItemResult rows.
                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }

            //CommentaryDetail
            if (response.commentary != null)
            {
                // Commentary is handled as in the claim overloads, and a null array adds nothing.
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    drCommentaryDetail = ds.Tables["CommentaryDetail"].NewRow();
                    drCommentaryDetail["RequestID"] = new Guid(response.requestid);
                    drCommentaryDetail["Id"] = response.commentary[i].id;
                    drCommentaryDetail["Code"] = response.commentary[i].code;
                    drCommentaryDetail["Commentary"] = response.commentary[i].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(drCommentaryDetail);
                }
            }
        }

        /// <summary>
        /// Applies the PreAssessmentClaimResponse3Type mapping to PreAssessmentClaimResponse4Type;
        /// the shown code writes the same columns and the same optional item fields.
        /// </summary>
        private void AddPAClaimResponseRow_V7(ref System.Data.DataSet ds, PreAssessmentClaimResponse4Type response, DataRow drResponse)
        {
            DataRow drCommentaryDetail = null;
            //PreAssessmentClaimResponse
            DataRow drPAClaimResponse = ds.Tables["PreAssessmentClaimResponse"].NewRow();
            drPAClaimResponse["RequestID"] = new Guid(response.requestid);
            drPAClaimResponse["ClaimID"] = response.claimid;
            drPAClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drPAClaimResponse["ClaimStatus"] = response.claimstatus;
            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(drPAClaimResponse);

            //ItemResult[]
            for (int i = 0; i < response.itemresult.Length; i++)
            {
                DataRow drItemResult = ds.Tables["ItemResult"].NewRow();
                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                // As in the version 3 overload, null optional fields are skipped rather than
                // written, so absent values stay unset in the row.
                if (response.itemresult[i].diagnosis != null)
                {
                    drItemResult["Diagnosis"] = response.itemresult[i].diagnosis;
                }
                if (response.itemresult[i].treatment != null)
                {
                    drItemResult["Treatment"] = response.itemresult[i].treatment;
                }
                if (response.itemresult[i].tooth != null)
                {
                    drItemResult["Tooth"] = response.itemresult[i].tooth;
                }
                if (response.itemresult[i].position != null)
                {
                    drItemResult["Position"] = response.itemresult[i].position;
                }
                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }

            //CommentaryDetail
            if (response.commentary != null)
            {
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    drCommentaryDetail = ds.Tables["CommentaryDetail"].NewRow();
                    drCommentaryDetail["RequestID"] = new Guid(response.requestid);
                    drCommentaryDetail["Id"] = response.commentary[i].id;
                    drCommentaryDetail["Code"] = response.commentary[i].code;
                    drCommentaryDetail["Commentary"] = response.commentary[i].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(drCommentaryDetail);
                }
            }
        }

        #endregion

        #region AddPASTBResponse

        /// <summary>
        /// Copies a PreAssessmentSTBResponse3Type into PreAssessmentSTBResponse and
        /// CommentaryDetail. This response has no item list, so no ItemResult rows are added.
        /// </summary>
        private void AddPASTBResponseRow_V7(ref System.Data.DataSet ds, PreAssessmentSTBResponse3Type response, DataRow drResponse)
        {
            DataRow drCommentaryDetail = null;
            //PreAssessmentSTBResponse
            DataRow drSTBResponse = ds.Tables["PreAssessmentSTBResponse"].NewRow();
            drSTBResponse["RequestID"] = new Guid(response.requestid);
            // The response's pastbid and pastbstatus are stored under the PatientSTBId and
            // PatientSTBStatus column names.
            drSTBResponse["PatientSTBId"] = response.pastbid;
            drSTBResponse["PatientSTBStatus"] = response.pastbstatus;
            // ValidFrom and ValidTo are copied as given, and nothing here checks their order.
            drSTBResponse["ValidFrom"] = response.validfrom;
            drSTBResponse["ValidTo"] = response.validto;
            drSTBResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];

            // The header row goes in before the commentary rows, which reuse the same RequestID
            // Guid parsed from requestid.
            ds.Tables["PreAssessmentSTBResponse"].Rows.Add(drSTBResponse);

            //CommentaryDetail
            if (response.commentary != null)
            {
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    drCommentaryDetail = ds.Tables["CommentaryDetail"].NewRow();
                    drCommentaryDetail["RequestID"] = new Guid(response.requestid);
                    drCommentaryDetail["Id"] = response.commentary[i].id;
                    drCommentaryDetail["Code"] = response.commentary[i].code;
                    drCommentaryDetail["Commentary"] = response.commentary[i].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(drCommentaryDetail);
                }
            }
        }

        #endregion

        /// <summary>
        /// Passes the clinic id to TandenFetcher.GetClaimMessageByClinicID_V3. A new fetcher is
        /// made on each call, so nothing is kept between calls.
        /// </summary>
        public DataSet GetClaimMessageByClinicID_V7(string clinicID)
        {
            try
            {
                TandenFetcher tFetcher = new TandenFetcher();
                // The fetcher gets this facade's LoginInfo before it runs its query; no other
                // login data is passed to it here.
                tFetcher.LoginInfo = LoginInfo;

                return tFetcher.GetClaimMessageByClinicID_V3(clinicID);
            }
            catch (Exception)
            {
                // Any exception is caught and null is returned, so callers must null-check the
                // result and cannot learn the cause.
                return null;
            }
        }


        /// <summary>
        /// Adds a DentalCareContractResponse_V4_Type to the DataSet returnDataSet.
        /// </summary>
        /// <param name="contractResponseV4">The contractResponse to be added to returnDataSet.</param>
        /// <param name="returnDataSet">The DataSet to be filled with the TandenService DentalCareContractResponse_V4_Type.</param>        
        /// <param name="receivedTime">The DateTime of reception of the response.</param>
        private void AddDentalCareContractResponseV4_V7(SubscriptionDentalCareNotificationResponse4Type contractResponseV4, DataSet returnDataSet, DateTime receivedTime)
        {
            // Builds one ContractResponse row from the V4 notification response, then one row per
            // commentary entry. Unlike the claim overloads, receivedTime comes from the caller and
            // not from a DataRow.
            DataRow drContractResponse = returnDataSet.Tables["ContractResponse"].NewRow();
            drContractResponse["RequestID"] = new Guid(contractResponseV4.requestid);
            // contractid is text. Int64.Parse throws on empty, non-numeric or out-of-range input,
            // and because this runs before the row is added, a bad id adds nothing.
            drContractResponse["ContractID"] = Int64.Parse(contractResponseV4.contractid);            
            if (contractResponseV4.totalreimbursementamount != null)
            {
                // totalreimbursementamount is optional text stored as AtbUsageTotal. decimal.Parse
                // reads it with the current culture's number format, and a null value leaves the
                // column unset.
                drContractResponse["AtbUsageTotal"] = decimal.Parse(contractResponseV4.totalreimbursementamount);
            }
            drContractResponse["ReceivedTime"] = receivedTime;

            

            // rfrid is optional, and when it is null RfrID stays unset.
            if (contractResponseV4.rfrid != null)
            {
                drContractResponse["RfrID"] = Int64.Parse(contractResponseV4.rfrid);
            }

            // Maps the service's RfrStatus letter to FKRfrStatus: M becomes ManualHandling, A
            // becomes Approved and D becomes Declined. Any other value falls to default and leaves
            // the RfrStatus column unset.
            switch (contractResponseV4.rfrstatus)
            {
                case RfrStatus.M:
                    drContractResponse["RfrStatus"] = FKRfrStatus.ManualHandling;
                    break;

                case RfrStatus.A:
                    drContractResponse["RfrStatus"] = FKRfrStatus.Approved;
                    break;

                case RfrStatus.D:
                    drContractResponse["RfrStatus"] = FKRfrStatus.Declined;
                    break;
                default:
                    break;
            }


            // The contract row is added before the commentary loop, so if a commentary row fails
            // the contract row stays in returnDataSet.
            returnDataSet.Tables["ContractResponse"].Rows.Add(drContractResponse);

            if (contractResponseV4.commentary != null)
            {
                for (int count = 0; count < contractResponseV4.commentary.Length; count++)
                {
                    // Commentary goes to the table named CommentaryDetails, not the
                    // CommentaryDetail table used by the claim overloads, so returnDataSet must
                    // have a table with this name. Reusing the variable is harmless because the
                    // contract row is already added.
                    drContractResponse = returnDataSet.Tables["CommentaryDetails"].NewRow();                    
                    drContractResponse["RequestID"] = new Guid(contractResponseV4.requestid);
                    drContractResponse["Id"] = contractResponseV4.commentary[count].id;
                    drContractResponse["Code"] = contractResponseV4.commentary[count].code;
                    drContractResponse["Commentary"] = contractResponseV4.commentary[count].commentary;
                    returnDataSet.Tables["CommentaryDetails"].Rows.Add(drContractResponse);
                }
            }
        }

        /// <summary>
        /// Gets all the claims from a given clinic ID.
        /// </summary>
        /// <param name="clinicID">The ID of the clinic that should be retrieved.</param>
        /// <param name="includeTreated">Indicates whether only treated patients should be included.</param>
        /// <returns>A dataset containing data tables for SeFKResponseMessage, SeClaim, SeClaimMessage and SePAClaimMessage.</returns>
        public DataSet GetClaimMessageInfoByClinicID_V7(string clinicID, int fkActorID, bool includeTreated)
        {
            try
            {
                TandenFetcher tFetcher = new TandenFetcher();
                tFetcher.LoginInfo = LoginInfo;

                // clinicID, fkActorID and includeTreated pass unchanged to the fetcher's V3
                // method, and any failure returns null.
                return tFetcher.GetClaimMessageInfoByClinicID_V3(clinicID, fkActorID, includeTreated);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Gets all the active dental care contracts by clinic ID.
        /// </summary>
        /// <param name="clinicID">The clinic ID of the clinic that should be imported from.</param>
        /// <param name="includeTreated">Indicates whether only treated patients should be included.</param>
        /// <param name="includeInactiveContracts">Indicates if inactive contract should also be included, otherwise only active contracts are included.</param>
        /// <returns>A dataset containing data tables for SeFKResponseMessage, SeDentalCareContract and SeDentalCareContractMessage.</returns>
        public DataSet GetSubscriptionInfoByClinicID_V7(string clinicID, int fkActorID
                                                            , bool includeTreated, bool includeInactiveContracts = false)
        {
            try
            {
                TandenFetcher tFetcher = new TandenFetcher();
                tFetcher.LoginInfo = LoginInfo;

                // All four arguments pass unchanged to the fetcher's V4 method, including
                // includeInactiveContracts, which defaults to false when callers leave it out. Any
                // failure returns null.
                return tFetcher.GetSubscriptionInfoByClinicID_V4(
                    clinicID
                    , fkActorID
                    , includeTreated
                    , includeInactiveContracts);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Gets all the claims with message to handle from a given clinic ID.
        /// </summary>
        /// <param name="clinicID">The ID of the clinic that should be retrieved.</param>
        /// <returns>A dataset containing data tables for SeFKResponseMessage, SeClaim, SeClaimMessage and SePAClaimMessage.</returns>
        public DataSet GetUnHandledClaimMessageByClinicID_V7(string clinicID)
        {
            try
            {
                TandenFetcher tFetcher = new TandenFetcher();
                tFetcher.LoginInfo = LoginInfo;
                // The choice of which messages count as unhandled is made inside the fetcher; this
                // wrapper only adds LoginInfo and turns errors into null.
                return tFetcher.GetUnHandledClaimMessageByClinicID_V3(clinicID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetDentalCareContractsByClinicID_V7(string clinicID, List<Int16> treated)
        {
            try
            {
                TandenFetcher tFetcher = new TandenFetcher();
                tFetcher.LoginInfo = LoginInfo;
                // The treated list is passed on as given, so how its Int16 values filter contracts
                // is decided in the fetcher. Any failure returns null.
                return tFetcher.GetDentalCareContractsByClinicID_V3(clinicID, treated);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Gets all the claims with a given record ID.
        /// </summary>
        /// <param name="ID">The record ID that should be retrieved.</param>
        /// <returns>A dataset containing data tables for SeFKResponseMessage, SeClaim, SeClaimMessage and SePAClaimMessage.</returns>
        public DataSet GetClaimMessageByID_V7(int ID)
        {
            try
            {
                TandenFetcher tFetcher = new TandenFetcher();
                tFetcher.LoginInfo = LoginInfo;
                // Looks up a single record id through the fetcher's V3 method, and returns null on
                // any exception.
                return tFetcher.GetClaimMessageByID_V3(ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Gets all the claims with given record IDs.
        /// </summary>
        /// <param name="recordID">The record IDs that should be retrieved.</param>
        /// <returns>A dataset containing data tables for SeFKResponseMessage, SeClaim, SeClaimMessage and SePAClaimMessage.</returns>
        public DataSet GetClaimMessageByRecordID_V7(List<Int32> recordID)
        {
            try
            {
                TandenFetcher tFetcher = new TandenFetcher();
                tFetcher.LoginInfo = LoginInfo;
                // This wrapper calls the fetcher's _V7 method, while the wrappers around it call
                // _V3 or _V4 methods. Errors still become null.
                return tFetcher.GetClaimMessageByRecordID_V7(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Gets all the new claims (PA, ATB and STB) with given record IDs.
        /// </summary>
        /// <param name="recordID">The record IDs that should be retrieved.</param>
        /// <returns>A dataset containing data tables for SeFKResponseMessage, SeClaim, SeClaimMessage, SePAClaimMessage and SePASTBMessage.</returns>
        public DataSet GetNewClaimMessageByRecordID_V7(List<Int32> recordID)
        {
            try
            {
                TandenFetcher tFetcher = new TandenFetcher();
                tFetcher.LoginInfo = LoginInfo;
                // Passes the list of record ids to the fetcher's V3 method, and returns null on
                // any exception.
                return tFetcher.GetNewClaimMessageByRecordID_V3(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Check for previous claims of same patient.
        /// </summary>
        /// <param name="date">The starting date for the search.</param>
        /// <param name="onlyNonSubmitted">If only claims that haven't been submitted(nonsubmitted) to a clearinghouse, should be returned.</param>
        /// <returns>The number of previous claims, or 0 if they could not be counted.</returns>
        public int CountPreviousClaims_V7(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            try
            {
                TandenFetcher tFetcher = new TandenFetcher();                
                tFetcher.LoginInfo = LoginInfo;
                // The clinic id, patient id, start date and submission filter pass unchanged to
                // the fetcher's V3 count.
                return tFetcher.CountPreviousClaims_V3(ClinicID, PatientID, date, onlyNonSubmitted);
            }
            catch (Exception)
            {
                // Returns 0 on any exception, which is the same value as a real count of no
                // previous claims, so a failed count reads as none.
                return 0;
            }
        }

        /// <summary>
        /// Gets a dental examination based on a ExaminationID
        /// </summary>
        /// <param name="ExaminationID">The ExaminationID to get examination of</param>
        /// <returns>A dataset containing relevant information about examination</returns>
        public DataSet GetDentalExaminationById_V7(int ExaminationID)
        {
            try
            {
                TandenFetcher tFetcher = new TandenFetcher();
                tFetcher.LoginInfo = LoginInfo;
                // Looks up the examination through the fetcher's V3 method; a failure returns
                // null, just as in the other lookups.
                return tFetcher.GetDentalExaminationById_V3(ExaminationID);
            }
            catch (Exception)
            {
                return null;
            }
        }

    }
}
