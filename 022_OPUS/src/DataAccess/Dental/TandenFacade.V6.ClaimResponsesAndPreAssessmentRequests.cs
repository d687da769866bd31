/*
 * Sends statistical-visit, pre-assessment claim and pre-assessment STB requests to the TandenV6
 * web service, and turns stored response messages into a DataSet of claim results. Each send
 * method builds a typed request from DataRows, attaches the business's client certificate and
 * calls the service. A null or ErrorResponseType reply becomes an OpusException, and the source
 * row is marked submitted and saved only when the reply is a ReceiptType.
 * GetSubmitClaimResponse_V6 loads unhandled stored messages, binary-deserializes each one and
 * upgrades it to the V6 shape through GetMessageResponseType_V6. It then dispatches on the
 * concrete item type to an AddClaimResponseRow_V6 overload, which fills the ClaimResponse,
 * ItemResult and CommentaryDetail tables linked by RequestID.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Security.Cryptography.X509Certificates;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.Transactions;
using OPUS.General;
using OPUS.Main;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region Preassessment Claim
        #endregion

        /// <summary>
        /// Sends one statistical visit. The row supplies the visit header and every row of
        /// dataset.Tables[0] becomes one treatment. Failures while building or sending are thrown
        /// as an OpusException. A ReceiptType reply stamps the row as submitted and persists it
        /// through StatisticalModifier. Any other non-error reply leaves the row unchanged, and the
        /// method returns nothing either way.
        /// </summary>
        public void TandenStatisticalVisitRequest_V6(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, System.Data.DataSet dataset)
        {
            //Setting up the request
            OPUS.DataAccess.Dental.TandenV6.StatisticalVisitRequest3Type request = new OPUS.DataAccess.Dental.TandenV6.StatisticalVisitRequest3Type();
            //Setting up the exception
            OpusException te = null;
            //The response from the web service
            OPUS.DataAccess.Dental.TandenV6.ResponseType WSResponse = null;

            // This try covers building and sending the request. Exceptions raised inside it are
            // wrapped by GetOpusException. The web-service error is only stored in te here and
            // thrown after the try, so this catch does not wrap it a second time.
            try
            {
                //Check wheter the patient is foreign or other/swedish-typ
                OPUS.DataAccess.Dental.TandenV6.ItemChoiceType6 identityType = OPUS.DataAccess.Dental.TandenV6.ItemChoiceType6.socialsecuritynumber;

                //
                //retrieve patientIdentity
                //
                string patientIdentity = GetPatientIdentity_V6(int.Parse(row["PatientActor_ID"].ToString()), ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                //
                //Instansiating the Webservice proxy
                //
                OPUS.DataAccess.Dental.TandenV6.TandenService ts = new OPUS.DataAccess.Dental.TandenV6.TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                // The certificate is chosen by businessID. It has to be on the proxy before
                // FKTVStatisticalVisitv3 is called, because the call carries it.
                ts.ClientCertificates.Add(GetTandenCertificate_V6(businessID));


                //
                //Insert requesttype generic data
                //
                request.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV6.RequestTypeShsinvokedinterface.StatisticalVisitv3.ToString();
                // A new GUID is generated on every call, so each send of this visit is a distinct
                // request. Unlike the pre-assessment methods, this id is never written back to the
                // row.
                request.requestid = Guid.NewGuid().ToString();
                request.vendorname = _vendorname;
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // Hyphens are stripped, so "556677-8899" is sent as "5566778899". strUserSSN gets
                // the same treatment on the next line.
                request.organizationnumber = organizationNo.Replace("-", "");
                request.userid = strUserSSN.Replace("-", "");
                request.clinicid = clinicID;

                //
                //Insert the patient identity
                //
                request.Item = patientIdentity;
                // ItemElementName selects which identity element Item is serialized as. It must be
                // the identityType that GetPatientIdentity_V6 set through ref, so the value and
                // its element name stay paired.
                request.ItemElementName = identityType;

                //
                //Insert the rest of the data
                //

                request.date = DateTime.Parse(row["TreatmentDate"].ToString());
                // eupatient is true only when the identity resolved to a foreign identity number.
                // Social security numbers and other types send false.
                request.eupatient = (identityType == OPUS.DataAccess.Dental.TandenV6.ItemChoiceType6.foreignidentitynumber);
                // A Sex value of 1 maps to Gender value 1, and any other integer, such as 2, maps
                // to 0. An empty or DBNull value makes int.Parse throw, and the catch below wraps
                // that exception.
                request.gender = (OPUS.DataAccess.Dental.TandenV6.Gender)(int.Parse(row["Sex"].ToString()) == 1 ? 1 : 0);
                request.cause = row["Cause"].ToString();
                request.teethcount = row["TeethCount"].ToString();
                request.untreatedteethcount = row["UntreatedTeethCount"].ToString();

                //
                //
                //Looping through and creating each treatment
                //
                request.treatment = new OPUS.DataAccess.Dental.TandenV6.StatisticalVisitRequest3TypeTreatment[dataset.Tables[0].Rows.Count];
                // The array is sized from the row count, so a table with no rows sends an empty
                // treatment array. Columns are copied with ToString, which turns a DBNull into "".
                for (int i = 0; i < dataset.Tables[0].Rows.Count; i++)
                {
                    request.treatment[i] = new OPUS.DataAccess.Dental.TandenV6.StatisticalVisitRequest3TypeTreatment();
                    request.treatment[i].itemid = dataset.Tables[0].Rows[i]["SeStatisticalVisitTreatmentsID"].ToString();
                    request.treatment[i].diagnosis = dataset.Tables[0].Rows[i]["DiagnosisCode"].ToString();
                    request.treatment[i].treatment = dataset.Tables[0].Rows[i]["TreatmentCode"].ToString();
                    request.treatment[i].tooth = dataset.Tables[0].Rows[i]["Tooth"].ToString();
                    request.treatment[i].position = dataset.Tables[0].Rows[i]["Position"].ToString();
                }
                //
                //
                //
                WSResponse = ts.FKTVStatisticalVisitv3(request);
                //
                //Check for returned value
                //
                if (WSResponse == null)
                    te = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (WSResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType))
                    te = GetOpusException_V6((OPUS.DataAccess.Dental.TandenV6.ErrorResponseType)WSResponse, true);
            }
            catch (Exception ex)
            {
                //
                //Exception on this level is most likely not from the webservice
                //
                throw GetOpusException(ex);
            }
            //
            //Throw webservice exception
            //
            if (te != null)
            {
                // Reached only when the service answered null or with an ErrorResponseType.
                // Nothing in the row has been changed at this point.
                throw te;
            }
            //
            //If response was succesfull update send-flag. No commit on the transaction is needede.
            //
            try
            {
                // WSResponse cannot be null here, because a null reply already set te and threw
                // above. Only a ReceiptType counts as success.
                if (WSResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ReceiptType))
                {
                    try
                    {
                        // The values are written to the view's underlying row, and row.Row is what
                        // gets persisted. If UpdateSeStatisticalVisit throws, the in-memory row
                        // still holds these new values.
                        row["SubmittedDate"] = DateTime.Now;

                        //
                        //Update the database
                        //
                        row["Submitted"] = true;
                        // FKResponse 1 with an empty message records that a receipt came back with
                        // no remarks.
                        row["FKResponse"] = 1;
                        row["FKResponseMessage"] = "";
                        StatisticalModifier md = new StatisticalModifier();
                        md.UpdateSeStatisticalVisit(row.Row);
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #region PreassessementSTB
        #endregion PreAssessmentSTB

        /// <summary>
        /// Convenience overload that passes Guid.Empty as the requestID argument to the
        /// two-argument overload.
        /// </summary>
        public DataSet GetSubmitClaimResponse_V6(int businessID)
        {
            return this.GetSubmitClaimResponse_V6(businessID, Guid.Empty);
        }

        #region SubmitClaim

        /// <summary>
        /// Builds a new DataSet with three tables and fills it from the SeFKResponseMessage table
        /// of unhandled messages. Each message row must carry an XMLMessage byte array and a
        /// ReceivedTime. There is no catch here, so a deserialization or parse failure on any
        /// message stops the whole call. If no messages are found, the empty three-table DataSet is
        /// returned.
        /// </summary>
        public DataSet GetSubmitClaimResponse_V6(int businessID, Guid requestID)
        {
            //
            //Instansiate tandenfetcher for db-tasks
            //
            TandenFetcher tf = new TandenFetcher();
            // The fetcher gets this facade's LoginInfo, so its database reads use the same login
            // context.
            tf.LoginInfo = this.LoginInfo;
            //
            // Deserializer
            //
            MemoryStream mem = null;
            Object dataResponse = null;

            OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType coreResponse = null;
            OPUS.DataAccess.Dental.TandenV6.ClaimResponseType avResponse = null;
            OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponseType anmResponse = null;
            OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponse2Type anmResponse2 = null;
            OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type litResponse = null;
            OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type litResponse2 = null;

            //
            //Get all responses not handled yet
            //
            List<FKResoponseType> responseTypes = new List<FKResoponseType>();
            // These three response types are requested from the fetcher. The dispatch below also
            // handles SubmitClaimResponse3Type and SubmitClaimResponse4Type items if a stored
            // message contains them.
            responseTypes.Add(FKResoponseType.Claim);
            responseTypes.Add(FKResoponseType.ReverseClaim);
            responseTypes.Add(FKResoponseType.ReverseClaim2);

            // requestID is passed through as the fetcher's filter alongside businessID and the
            // response-type list.
            DataSet dsupdate = tf.GetUnhandeledMessagesByBusinessID_V3(businessID, responseTypes, requestID);

            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("ClaimResponse"));
            ds.Tables.Add(new DataTable("ItemResult"));

            // ClaimResponse gets one row per recognised message. ItemResult and CommentaryDetail
            // rows refer back to it through the same RequestID. ClaimAmount is a decimal column
            // and ItemID an Int32 column, so item ids must parse as integers.
            ds.Tables["ClaimResponse"].Columns.Add("RequestID", Type.GetType("System.Guid"));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimID", Type.GetType("System.String"));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimAmount", Type.GetType("System.Decimal"));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimStatus", Type.GetType("System.String"));
            ds.Tables["ClaimResponse"].Columns.Add("ReceivedTime", Type.GetType("System.DateTime"));
            ds.Tables["ItemResult"].Columns.Add("RequestID", Type.GetType("System.Guid"));
            ds.Tables["ItemResult"].Columns.Add("ItemID", Type.GetType("System.Int32"));
            ds.Tables["ItemResult"].Columns.Add("ItemStatus", Type.GetType("System.String"));
            ds.Tables["ItemResult"].Columns.Add("ReimbursementComment", Type.GetType("System.String"));

            // CommentaryDetail is added after the other two tables, so it is the third table by
            // index.
            ds.Tables.Add(new DataTable("CommentaryDetail"));
            ds.Tables["CommentaryDetail"].Columns.Add("RequestID", Type.GetType("System.Guid"));
            ds.Tables["CommentaryDetail"].Columns.Add("Id", Type.GetType("System.Int32"));
            ds.Tables["CommentaryDetail"].Columns.Add("Code", Type.GetType("System.Int32"));
            ds.Tables["CommentaryDetail"].Columns.Add("Commentary", Type.GetType("System.String"));

            //
            //Loop through all Stp-messages
            //

            for (int i = 0; i < dsupdate.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                //
                //Lets create a clean response ds
                //
                ds.Tables["ClaimResponse"].NewRow();

                //
                //Deserialize our binary datamessage.
                //
                //Force use of the latest response version
                XmlSerializer xmlSerializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType));
                // The binder is assigned to the formatter before Deserialize, so it is what maps
                // the stored type names to types while the bytes are read.
                BinaryFormatter formatter = new BinaryFormatter();
                formatter.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();

                // The cast needs the column to hold a byte array; a DBNull value fails the cast.
                // Each message gets its own stream.
                mem = new MemoryStream((Byte[])dsupdate.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                dataResponse = formatter.Deserialize(mem);

                //Cast the dataresponse-objects to the hightest version in use since strings are static we cant build a proper object selector switch.
                coreResponse = GetMessageResponseType_V6(dataResponse);
                if (coreResponse != null)
                {
                    //
                    //Check wheter the cast is correct
                    //
                    if (coreResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ClaimResponseType))
                    {
                        avResponse = (OPUS.DataAccess.Dental.TandenV6.ClaimResponseType)(coreResponse.Item);
                        this.AddClaimResponseRow_V6(ref ds, avResponse, dsupdate.Tables["SeFKResponseMessage"].Rows[i]);
                        mem.Close();
                    }
                    else if (coreResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponseType))
                    {
                        anmResponse = (OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponseType)(coreResponse.Item);
                        this.AddClaimResponseRow_V6(ref ds, anmResponse, dsupdate.Tables["SeFKResponseMessage"].Rows[i]);
                        mem.Close();
                    }
                    else if (coreResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponse2Type))
                    {
                        anmResponse2 = (OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponse2Type)(coreResponse.Item);
                        this.AddClaimResponseRow_V6(ref ds, anmResponse2, dsupdate.Tables["SeFKResponseMessage"].Rows[i]);
                        mem.Close();
                    }
                    else if (coreResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type))
                    {
                        litResponse = (OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type)(coreResponse.Item);
                        this.AddClaimResponseRow_V6(ref ds, litResponse, dsupdate.Tables["SeFKResponseMessage"].Rows[i]);
                        mem.Close();
                    }
                    else if (coreResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type))
                    {
                        litResponse2 = (OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type)(coreResponse.Item);
                        this.AddClaimResponseRow_V6(ref ds, litResponse2, dsupdate.Tables["SeFKResponseMessage"].Rows[i]);
                        mem.Close();
                    }
                }
                //
                //reset selectors 
                //
                avResponse = null;
                litResponse = null;
                litResponse2 = null;
                anmResponse = null;
                anmResponse2 = null;
            }
            // One ClaimResponse row per recognised message, plus any item and commentary rows that
            // message produced.
            return ds;
        }
        #endregion
        #region Version converter
        /// <summary>
        /// Convert the respons message to the latest version
        /// </summary>
        /// <param name="messageResponseObject"></param>
        /// <returns></returns>
        private OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType GetMessageResponseType_V6(object messageResponseObject)
        {
            //
            // When there is a new version make the conversion here.
            //

            if (messageResponseObject.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
            {
                // The checks are sequential ifs, not else-ifs, so one object climbs every step. A
                // V2 object becomes V3 here, then matches the V3 test and becomes V4, then V5,
                // then V6. Each step relies on a conversion from the older GetMessageResponseType
                // to the next version.
                messageResponseObject = (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)messageResponseObject;
            }
            if (messageResponseObject.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType))
            {
                messageResponseObject = (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)messageResponseObject;
            }
            if (messageResponseObject.GetType() == typeof(OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType))
            {
                messageResponseObject = (OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)messageResponseObject;
            }
            if (messageResponseObject.GetType() == typeof(OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType))
            {
                messageResponseObject = (OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType)messageResponseObject;
            }
            // An object that is none of V2 to V6 fails this final cast with an
            // InvalidCastException. A null argument fails at the first GetType call.
            return (OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType)messageResponseObject;
        }
        #endregion

        #region "AddClaimResponse"

        /// <summary>
        /// Fills in the claim response table with the ReverseClaimResponseType-object
        /// </summary>
        /// <param name="ds">The dataset containing the response table</param>
        /// <param name="response">The object containing the response</param>
        /// <param name="drResponse">The datarow containing the message</param>
        private void AddClaimResponseRow_V6(ref DataSet ds, OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponseType response, DataRow drResponse)
        {
            //
            //Insert the general part of the message
            //
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();
            // requestid must be a valid Guid string, otherwise new Guid throws a FormatException.
            // ClaimID is filled from correctioncaseid, and ClaimAmount stays DBNull because this
            // response carries no amount.
            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.correctioncaseid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            //Set the status as indicated.
            drClaimResponse["ClaimStatus"] = response.status;

            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);

        }

        /// <summary>
        /// Fills in the claim response table with the ReverseClaimResponse2Type-object
        /// </summary>
        /// <param name="ds">The dataset containing the response table</param>
        /// <param name="response">The object containing the response</param>
        /// <param name="drResponse">The datarow containing the message</param>
        private void AddClaimResponseRow_V6(ref DataSet ds, OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponse2Type response, DataRow drResponse)
        {
            //
            //Insert the general part of the message
            //
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();
            // Same header mapping as the ReverseClaimResponseType overload. The difference is the
            // commentary handling below.
            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.correctioncaseid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            //Set the status as indicated.
            drClaimResponse["ClaimStatus"] = response.status;

            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);

            DataRow drCommentaryDetail = null;
            // A null commentary array adds no CommentaryDetail rows.
            if (response.commentary != null)
            {
                foreach (OPUS.DataAccess.Dental.TandenV6.CommentaryType commentary in response.commentary)
                {
                    // Only entries with id "1" are copied and all others are dropped. For example,
                    // ids "1", "2", "1" produce two rows.
                    if (commentary.id == "1")
                    {
                        drCommentaryDetail = ds.Tables["CommentaryDetail"].NewRow();
                        drCommentaryDetail["RequestID"] = new Guid(response.requestid);
                        drCommentaryDetail["Id"] = commentary.id;
                        drCommentaryDetail["Code"] = commentary.code;
                        drCommentaryDetail["Commentary"] = commentary.commentary;

                        ds.Tables["CommentaryDetail"].Rows.Add(drCommentaryDetail);
                    }
                }
            }
        }

        /// <summary>
        /// Fills in the claim response table with the data from a ClaimResponseType-object
        /// </summary>
        /// <param name="ds">The dataset containing the response table</param>
        /// <param name="response">The object containing the response</param>
        /// <param name="drResponse">The datarow containing the message</param>
        private void AddClaimResponseRow_V6(ref DataSet ds, OPUS.DataAccess.Dental.TandenV6.ClaimResponseType response, DataRow drResponse)
        {
            //
            //Insert the general part of the message
            //
            DataRow drClaimResponse = null;
            drClaimResponse = ds.Tables["ClaimResponse"].NewRow();
            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimStatus"] = 1; //Approved

            // An empty string gives 0. A null or non-numeric value makes Decimal.Parse throw.
            // Parsing uses the current culture, so whether "1234,50" or "1234.50" is accepted
            // depends on the thread culture.
            if (response.claimamount != "")
                drClaimResponse["ClaimAmount"] = Decimal.Parse(response.claimamount);
            else
                drClaimResponse["ClaimAmount"] = 0;

            // The row is already in the table here, but it is still the same object. The later
            // status change therefore still applies to the stored row.
            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);
            //
            //Check wheter any specific comments was given
            //
            DataRow drItemResult = null;
            // A null array means no item failed, so the status stays 1.
            if (response.failedreimbursement != null)
            {
                for (int i = 0; i < response.failedreimbursement.Length; i++)
                {
                    //
                    //Add a row for each itresult in the response
                    //
                    drItemResult = ds.Tables["ItemResult"].NewRow();
                    drItemResult["RequestID"] = new Guid(response.requestid);
                    // itemid must parse as an integer, otherwise int.Parse throws and the whole
                    // response load stops.
                    drItemResult["ItemID"] = int.Parse(response.failedreimbursement[i].itemid);
                    //Set the status as indicated.
                    drItemResult["ItemStatus"] = "D";
                    drItemResult["ReimbursementComment"] = response.failedreimbursement[i].reimbursementcomment;

                    ds.Tables["ItemResult"].Rows.Add(drItemResult);
                }
                // This runs whenever the array is non-null, so even an empty failedreimbursement
                // array marks the claim as status 2.
                drClaimResponse["ClaimStatus"] = 2; //Rejected
            }
        }

        /// <summary>
        /// Fills in the claim response table with the data from a LIT-object
        /// </summary>
        /// <param name="ds">The dataset containing the response table</param>
        /// <param name="response">The object containing the response</param>
        /// <param name="drResponse">The datarow containing the message</param>
        private void AddClaimResponseRow_V6(ref DataSet ds, OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type response, DataRow drResponse)
        {
            //
            //Insert the general part of the message
            //
            DataRow drClaimResponse = null;
            DataRow drItemResult = null;

            drClaimResponse = ds.Tables["ClaimResponse"].NewRow();
            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            // Amount and status are copied as delivered. The ClaimResponse columns are Decimal for
            // the amount and String for the status, so the values are stored in those types.
            drClaimResponse["ClaimAmount"] = response.claimamount;
            drClaimResponse["ClaimStatus"] = response.claimstatus;
            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);

            // itemresult is iterated without a null check, so this response must carry an item
            // array. commentary, by contrast, is guarded below.
            for (int i = 0; i < response.itemresult.Length; i++)
            {
                //
                //Add a row for each itresult in the response
                //
                drItemResult = ds.Tables["ItemResult"].NewRow();
                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                //Set the status as indicated.
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;

                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }

            //
            //Insert Commentary
            //
            if (response.commentary != null)
            {
                // Every commentary entry is copied, whatever its id. The ReverseClaimResponse2Type
                // overload copies only id "1".
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    drItemResult = ds.Tables["CommentaryDetail"].NewRow();
                    drItemResult["RequestID"] = new Guid(response.requestid);
                    drItemResult["Id"] = response.commentary[i].id;
                    drItemResult["Code"] = response.commentary[i].code;
                    drItemResult["Commentary"] = response.commentary[i].commentary;

                    ds.Tables["CommentaryDetail"].Rows.Add(drItemResult);
                }
            }
        }

        /// <summary>
        /// Fills in the claim response table with the data from a SubmitClaimResponse4Type-object
        /// </summary>
        /// <param name="ds">The dataset containing the response table</param>
        /// <param name="response">The object containing the response</param>
        /// <param name="drResponse">The datarow containing the message</param>
        private void AddClaimResponseRow_V6(ref DataSet ds, OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type response, DataRow drResponse)
        {
            //
            //Insert the general part of the message
            //
            DataRow drClaimResponse = null;
            DataRow drItemResult = null;

            // Same mapping as the SubmitClaimResponse3Type overload: one ClaimResponse row, then
            // one ItemResult row per item and one CommentaryDetail row per commentary entry.
            drClaimResponse = ds.Tables["ClaimResponse"].NewRow();
            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimAmount"] = response.claimamount;
            drClaimResponse["ClaimStatus"] = response.claimstatus;
            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);

            // itemresult must be non-null here as well. An empty array adds no item rows.
            for (int i = 0; i < response.itemresult.Length; i++)
            {
                //
                //Add a row for each itresult in the response
                //
                drItemResult = ds.Tables["ItemResult"].NewRow();
                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                //Set the status as indicated.
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;

                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }

            //
            //Insert Commentary
            //
            if (response.commentary != null)
            {
                // Each entry is added with the response's requestid, which links it back to the
                // ClaimResponse row.
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    drItemResult = ds.Tables["CommentaryDetail"].NewRow();
                    drItemResult["RequestID"] = new Guid(response.requestid);
                    drItemResult["Id"] = response.commentary[i].id;
                    drItemResult["Code"] = response.commentary[i].code;
                    drItemResult["Commentary"] = response.commentary[i].commentary;

                    ds.Tables["CommentaryDetail"].Rows.Add(drItemResult);
                }
            }
        }

        #endregion

        /// <summary>
        /// Writes into a PreAssessmentClaimResponse table and into Diagnosis, Treatment, Tooth and
        /// Position columns of ItemResult. GetSubmitClaimResponse_V6 creates none of these, so the
        /// DataSet passed in must already define them. No ClaimAmount is set for pre-assessments.
        /// </summary>
        private void AddPAClaimResponseRow_V6(ref DataSet ds, OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse3Type response, DataRow drResponse)
        {
            //
            //Insert the general part of the message
            //
            DataRow drClaimResponse = null;
            DataRow drItemResult = null;

            drClaimResponse = ds.Tables["PreAssessmentClaimResponse"].NewRow();
            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];

            drClaimResponse["ClaimStatus"] = response.claimstatus;
            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(drClaimResponse);

            // itemresult must be non-null. Each entry adds one ItemResult row under the same
            // RequestID.
            for (int i = 0; i < response.itemresult.Length; i++)
            {
                //
                //Add a row for each itresult in the response
                //
                drItemResult = ds.Tables["ItemResult"].NewRow();
                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                //Set the status as indicated.
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;

                // A null field leaves its column at DBNull instead of writing a null.
                if (response.itemresult[i].diagnosis != null)
                    drItemResult["Diagnosis"] = response.itemresult[i].diagnosis;
                if (response.itemresult[i].treatment != null)
                    drItemResult["Treatment"] = response.itemresult[i].treatment;
                if (response.itemresult[i].tooth != null)
                    drItemResult["Tooth"] = response.itemresult[i].tooth;
                if (response.itemresult[i].position != null)
                    drItemResult["Position"] = response.itemresult[i].position;

                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }

            //
            //Insert Commentary
            //
            if (response.commentary != null)
            {
                for (int i = 0; i < response.commentary.Length; i++)
                {
                    drItemResult = ds.Tables["CommentaryDetail"].NewRow();
                    drItemResult["RequestID"] = new Guid(response.requestid);
                    drItemResult["Id"] = response.commentary[i].id;
                    drItemResult["Code"] = response.commentary[i].code;
                    drItemResult["Commentary"] = response.commentary[i].commentary;

                    ds.Tables["CommentaryDetail"].Rows.Add(drItemResult);
                }
            }
        }

        /// <summary>
        /// Sends one pre-assessment claim, using the first SEClaimMessage row as the header and
        /// every SEClaimMessageTreatments row as a treatment. It returns Guid.Empty when there are
        /// no message rows or the reply is not a receipt, and throws on an error reply. On a
        /// receipt it saves the message rows in one SQL transaction and returns the request id. ds
        /// is changed in place, and a newly generated RequestID is written into it before the call.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V6(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            //Setting up the request
            OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimRequest4Type request = new OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimRequest4Type();
            //Setting up the exception
            OpusException te = null;
            //The response from the web service
            OPUS.DataAccess.Dental.TandenV6.ResponseType WSResponse = null;
            
            try
            {
                // An empty message table returns before any proxy or certificate work is done.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return Guid.Empty;

                //Check wheter the patient is foreign or other/swedish-typ
                OPUS.DataAccess.Dental.TandenV6.ItemChoiceType3 identityType = OPUS.DataAccess.Dental.TandenV6.ItemChoiceType3.socialsecuritynumber;

                //
                //Instansiating the Webservice proxy
                //
                OPUS.DataAccess.Dental.TandenV6.TandenService ts = new OPUS.DataAccess.Dental.TandenV6.TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                // The certificate is chosen by businessID and must be attached before
                // FKTVPreAssessmentClaimv4 is called.
                ts.ClientCertificates.Add(GetTandenCertificate_V6(businessID));

                DataRow drPacm = null;
                DataRow drTreatment = null;

                string patientIdentity = "";

                //Get recordrows
                drPacm = ds.Tables["SEClaimMessage"].Rows[0];
                //
                //retrieve patientIdentity
                //
                patientIdentity = GetPatientIdentity_V6((int)drPacm["PatientActor_ID"], ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                // A stored RequestID is reused, so resending the same message keeps its id. A
                // newly generated id is written back into drPacm, so the saved row and the
                // returned Guid match.
                if (drPacm["RequestID"] != DBNull.Value)
                    request.requestid = drPacm["RequestID"].ToString();
                else
                {
                    request.requestid = Guid.NewGuid().ToString();
                    drPacm["RequestID"] = new Guid(request.requestid);
                }
                
                //
                //Insert requesttype generic data
                //
                request.externalid = request.requestid; //Same as requestid until we know how it is to be used.
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                // Spaces are removed after hyphens, so "556677-8899" and "556677 8899" both become
                // "5566778899".
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = Functions.NotDBNullInt(drPacm["ClinicID"]).ToString(); 
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                // The dentist id is taken from the message row with hyphens removed, while userid
                // comes from strUserSSN.
                request.dentistid = Functions.NotDBNullString(drPacm["ProviderSocialInsuranceNo"]).Replace("-", "");
                

                //Set the name of the interface in use
                request.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV6.RequestTypeShsinvokedinterface.PreAssessmentClaimv4.ToString();

                //
                //Insert the patient identity
                //
                request.ItemElementName = identityType;
                // Item and ItemElementName must stay paired. Both come from the
                // GetPatientIdentity_V6 call above, which updates identityType through ref.
                request.Item = patientIdentity;
                
                //
                //Insert the pre assessment reason
                //
                request.reason = drPacm["PreAssessmentReason"].ToString();

                //
                //Insert all the treatments
                //
                request.treatment = new OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimRequest4TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];
                // One treatment is sent per row, in table order. Record_ID becomes itemid, which
                // response messages later refer to.
                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    drTreatment = ds.Tables["SEClaimMessageTreatments"].Rows[i];

                    request.treatment[i] = new OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimRequest4TypeTreatment();
                    request.treatment[i].itemid = Functions.NotDBNullInt(drTreatment["Record_ID"]).ToString();
                    // Diagnosis codes are left-padded with zeros to four characters: "21" becomes
                    // "0021", and codes that already have four or more characters are unchanged.
                    request.treatment[i].diagnosis = Functions.NotDBNullString(drTreatment["DiagnosisCode"]).PadLeft(4, '0');

                    // A DBNull treatment code leaves the field unset, so it is omitted instead of
                    // being sent as "".
                    if (drTreatment["TreatmentCode"] != DBNull.Value)
                        request.treatment[i].treatment = Functions.NotDBNullString(drTreatment["TreatmentCode"]);

                    // A missing tooth is sent as "NA".
                    if (drTreatment["Tooth"] != DBNull.Value)
                        request.treatment[i].tooth = Functions.NotDBNullString(drTreatment["Tooth"]);
                    else
                        request.treatment[i].tooth = "NA";

                    // Both a DBNull and an empty-string position are sent as "NA"; only a
                    // non-empty value is passed through.
                    if (drTreatment["Position"] != DBNull.Value)
                    {
                        if (drTreatment["Position"].ToString().Length != 0)
                            request.treatment[i].position = Functions.NotDBNullString(drTreatment["Position"]);
                        else
                            request.treatment[i].position = "NA";
                    }
                    else
                        request.treatment[i].position = "NA";

                    // Math.Round on a decimal rounds half to even, so 100.5 is sent as "100" and
                    // 101.5 as "102".
                    request.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(drTreatment["Price"])).ToString();
                }
                
                
                //!
                //! Call the pre assessment claim service
                //!
                WSResponse = ts.FKTVPreAssessmentClaimv4(request);
                
                //
                //Check for returned value
                //
                if (WSResponse == null)
                    te = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (WSResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType))
                    te = GetOpusException_V6((OPUS.DataAccess.Dental.TandenV6.ErrorResponseType)WSResponse, true);

            }
            catch (Exception ex)
            {
                //
                //Exception on this level is most likeley not from the webservice
                //
                throw GetOpusException(ex);
            }

            //
            //Throw webservice exception
            //
            if (te != null)
                throw te;

            //
            //If response was succesfull update send-flag.
            //
            try
            {
                // Only a receipt leads to saving. WSResponse is non-null here, because a null
                // reply already threw through te.
                if (WSResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ReceiptType))
                {
                    SqlTransaction transaction = null;
                    SqlConnection myConnection = null;

                    try
                    {
                        // The earlier lookups use "SEClaimMessage" and this one uses
                        // "SeClaimMessage". DataTableCollection falls back to a case-insensitive
                        // match when exactly one table matches, so both names resolve to the same
                        // table.
                        DataRow drP = ds.Tables["SeClaimMessage"].Rows[0];
                        // The identity string that was sent is stored as PatientID, together with
                        // the request id and the submit stamp.
                        drP["PatientID"] = request.Item;
                        drP["RequestID"] = request.requestid;
                        drP["Submitted"] = true;
                        drP["SubmittedDate"] = DateTime.Now;
                        // The row is edited before the connection opens. If the save fails, the
                        // in-memory row keeps these values even though the database is rolled
                        // back.
                        drP["PreAssessmentClaimStatus"] = 2; //Handled
                        
                        //
                        //Create database transaction
                        //
                        myConnection = new SqlConnection(this.LoginInfo.ConnectionString);
                        myConnection.Open();
                        transaction = myConnection.BeginTransaction();

                        // UpdateSeClaimMessageTable_V6 gets the open connection and transaction,
                        // so all its writes belong to this one transaction.
                        this.UpdateSeClaimMessageTable_V6(ref myConnection, ref transaction, ref ds);

                        // The transaction is committed before the id is returned, so the caller
                        // only receives a Guid once the save has succeeded.
                        transaction.Commit();
                        return new Guid(request.requestid);
                    }
                    catch (Exception ex)
                    {
                        // transaction is null if the failure came before BeginTransaction, for
                        // example while opening the connection. In that case there is nothing to
                        // roll back.
                        if (transaction != null)
                            transaction.Rollback();

                        throw ex;
                    }
                    finally
                    {
                        // The finally block runs on both the return and the throw paths, so the
                        // transaction and connection are always disposed.
                        if (transaction != null)
                            transaction.Dispose();
                        if (myConnection != null)
                            myConnection.Dispose();
                    }
                }
                else
                    return Guid.Empty;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sends a pre-assessment STB request for the first SEClaimMessage row, with cause sent as
        /// stbcause and no treatments. It returns -1 when there are no message rows or the reply is
        /// not a receipt, and throws on an error reply. On a receipt it saves the message rows in a
        /// transaction and returns that row's SeClaimMessageID.
        /// </summary>
        public int TandenPreAssessmentSTBRequest_V6(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            //Setting up the request
            OPUS.DataAccess.Dental.TandenV6.PreAssessmentSTBRequest3Type request = new OPUS.DataAccess.Dental.TandenV6.PreAssessmentSTBRequest3Type();
            //Setting up the exception
            OpusException te = null;
            //The response from the web service
            OPUS.DataAccess.Dental.TandenV6.ResponseType WSResponse = null;

            try
            {
                // An empty message table returns -1 before any proxy or certificate work is done.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return -1;

                //Check wheter the patient is foreign or other/swedish-typ
                OPUS.DataAccess.Dental.TandenV6.ItemChoiceType4 identityType = OPUS.DataAccess.Dental.TandenV6.ItemChoiceType4.socialsecuritynumber;

                //
                //Instansiating the Webservice proxy
                //
                OPUS.DataAccess.Dental.TandenV6.TandenService ts = new OPUS.DataAccess.Dental.TandenV6.TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                ts.ClientCertificates.Add(GetTandenCertificate_V6(businessID));

                DataRow drStb = null;

                string patientIdentity = "";

                //Get recordrows
                drStb = ds.Tables["SEClaimMessage"].Rows[0];

                //
                //retrieve patientIdentity
                //
                patientIdentity = GetPatientIdentity_V6((int)drStb["PatientActor_ID"], ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                //
                //Insert requesttype generic data
                //
                request.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV6.RequestTypeShsinvokedinterface.PreAssessmentSTBv3.ToString();

                // As in the claim request, a stored RequestID is reused and a new one is written
                // back to the row. This keeps the saved row consistent with what was sent.
                if (drStb["RequestID"] != DBNull.Value)
                    request.requestid = drStb["RequestID"].ToString();
                else
                {
                    request.requestid = Guid.NewGuid().ToString();
                    drStb["RequestID"] = new Guid(request.requestid);
                }

                request.vendorname = _vendorname;
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                // Hyphens and spaces are both removed from the organization number, so it is sent
                // as digits.
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.userid = strUserSSN.Replace("-", "");
                // externalid is filled with the same value as requestid.
                request.externalid = request.requestid; //Same as requestid until we know how it is to be used.
                request.clinicid = Functions.NotDBNullInt(drStb["ClinicID"]).ToString();

                //
                //Insert the patient identity
                //
                request.Item = patientIdentity;
                // ItemElementName must match the identity kind that GetPatientIdentity_V6 returned
                // through ref.
                request.ItemElementName = identityType;

                //
                //Insert remaining message specific fields
                //
                request.stbcause = cause;

                //!
                //! Call TandenserviceSTB()
                //!
                WSResponse = ts.FKTVPreAssessmentSTBv3(request);

                //
                //Check for returned value
                //
                if (WSResponse == null)
                    te = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (WSResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType))
                    te = GetOpusException_V6((OPUS.DataAccess.Dental.TandenV6.ErrorResponseType)WSResponse, true);

            }
            catch (Exception ex)
            {
                //
                //Exception on this level is most likeley not from the webservice
                //
                throw GetOpusException(ex);
            }

            //
            //Throw webservice exception
            //
            if (te != null)
                throw te;

            //
            //If response was succesfull update send-flag.
            //
            try
            {
                // Only a ReceiptType triggers the save. Any other non-error reply returns -1 and
                // leaves the database untouched.
                if (WSResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ReceiptType))
                {
                    SqlTransaction transaction = null;
                    SqlConnection myConnection = null;

                    try
                    {
                        // The message table is found by a case-insensitive match, as in the claim
                        // request. The row is edited in memory before the transaction begins.
                        DataRow drP = ds.Tables["SeClaimMessage"].Rows[0];
                        drP["PatientID"] = request.Item;
                        drP["RequestID"] = request.requestid;
                        drP["Submitted"] = true;
                        drP["SubmittedDate"] = DateTime.Now;
                        // Status 2 is saved together with the submitted flag and the submit date.
                        drP["PreAssessmentClaimStatus"] = 2; //Handled

                        //
                        //Create database transaction
                        //
                        myConnection = new SqlConnection(this.LoginInfo.ConnectionString);
                        myConnection.Open();
                        transaction = myConnection.BeginTransaction();

                        this.UpdateSeClaimMessageTable_V6(ref myConnection, ref transaction, ref ds);

                        transaction.Commit();
                        // SeClaimMessageID is read after the commit, from the same row. Its text
                        // must parse as an integer, otherwise int.Parse throws after the data is
                        // already committed.
                        return int.Parse(drP["SeClaimMessageID"].ToString());
                    }
                    catch (Exception ex)
                    {
                        // Rollback happens only when BeginTransaction succeeded; an exception
                        // while opening the connection skips it.
                        if (transaction != null)
                            transaction.Rollback();

                        throw ex;
                    }
                    finally
                    {
                        // The transaction and connection are disposed on both the return and the
                        // throw paths.
                        if (transaction != null)
                            transaction.Dispose();
                        if (myConnection != null)
                            myConnection.Dispose();
                    }
                }
                else
                    return -1;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }

}
