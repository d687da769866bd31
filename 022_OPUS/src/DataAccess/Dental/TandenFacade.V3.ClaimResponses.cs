/*
 * Turns stored responses from the dental claims web service into flat DataSets and sends
 * pre-assessment STB requests. The read side loads unhandled response rows for a business,
 * deserializes each binary XMLMessage into a GetMessageResponseType and converts V2 messages to
 * the V3 type. It then dispatches on the exact runtime type of the message Item to an Add…Row_V3
 * overload. Each overload writes one header row plus item and commentary rows, all keyed by the
 * response's request ID so the tables can be joined. The write side posts one STB request and,
 * only on a receipt, marks the claim submitted and saves it inside a SQL transaction.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.Dental.TandenV3;
using Components       = OPUS.DataAccess.Dental.TandenV3;
using OPUS.BusinessLogic.Helpers;
using System.Xml;
using System.Security.Cryptography.X509Certificates;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.Main;
using OPUS.General;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Writes one ClaimResponse row for a reversal. correctioncaseid goes into ClaimID, and
        /// ReceivedTime comes from the stored message row, not from the response.
        /// </summary>
        private void AddClaimResponseRow_V3(ref DataSet ds, ReverseClaimResponseType response, DataRow drResponse)
        {
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();

            // new Guid throws FormatException if requestid is not a valid GUID string, which
            // aborts the whole result build.
            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.correctioncaseid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimStatus"] = response.status;

            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);
        }

        /// <summary>
        /// Same header row as the ReverseClaimResponseType overload, plus CommentaryDetail rows
        /// taken from the response's commentary array.
        /// </summary>
        private void AddClaimResponseRow_V3(ref DataSet ds, ReverseClaimResponse2Type response, DataRow drResponse)
        {
            DataRow drItemResult = null;
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();

            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.correctioncaseid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimStatus"] = response.status;
            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);
            if (response.commentary != null)
            {
                foreach (CommentaryType commentary in response.commentary)
                {
                    // Only commentary entries whose id is the string "1" are copied. For example,
                    // entries with ids "1", "2" and "1" produce two CommentaryDetail rows.
                    if (commentary.id == "1")
                    {
                        drItemResult = ds.Tables["CommentaryDetail"].NewRow();
                        drItemResult["RequestID"] = new Guid(response.requestid);
                        drItemResult["Id"] = commentary.id;
                        drItemResult["Code"] = commentary.code;
                        drItemResult["Commentary"] = commentary.commentary;
                        ds.Tables["CommentaryDetail"].Rows.Add(drItemResult);
                    }
                }
            }
        }

        /// <summary>
        /// ClaimStatus is derived here rather than read from the response. It starts at 1 and
        /// becomes 2 once a failedreimbursement array is present. ClaimAmount defaults to 0 when
        /// claimamount is null or empty.
        /// </summary>
        private void AddClaimResponseRow_V3(ref DataSet ds, ClaimResponseType response, DataRow drResponse)
        {
            DataRow drItemResult = null;
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();

            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimStatus"] = 1;
            if (!string.IsNullOrEmpty(response.claimamount))
                drClaimResponse["ClaimAmount"] = decimal.Parse(response.claimamount);
            else
                drClaimResponse["ClaimAmount"] = 0;

            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);
            if (response.failedreimbursement != null)
            {
                // Every failed reimbursement becomes an ItemResult row with the fixed status "D".
                // itemid must parse as an int.
                for (int i = 0; i < response.failedreimbursement.Length; i++)
                {
                    drItemResult = ds.Tables["ItemResult"].NewRow();

                    drItemResult["RequestID"] = new Guid(response.requestid);
                    drItemResult["ItemID"] = int.Parse(response.failedreimbursement[i].itemid);
                    drItemResult["ItemStatus"] = "D";
                    drItemResult["ReimbursementComment"] = response.failedreimbursement[i].reimbursementcomment;

                    ds.Tables["ItemResult"].Rows.Add(drItemResult);
                }

                // The header row is already in the table, so this assignment updates the stored
                // row. Example: a response with two failed items gives ClaimStatus 2 and two "D"
                // item rows, while a response whose failedreimbursement is null keeps ClaimStatus
                // 1. An empty array still sets 2.
                drClaimResponse["ClaimStatus"] = 2;
            }
        }

        /// <summary>
        /// Copies amount and status straight from the response, adds one ItemResult row per item
        /// result and adds every commentary entry without filtering by id.
        /// </summary>
        private void AddClaimResponseRow_V3(ref DataSet ds, SubmitClaimResponse3Type response, DataRow drResponse)
        {
            DataRow drItemResult = null;
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();

            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimAmount"] = response.claimamount;
            drClaimResponse["ClaimStatus"] = response.claimstatus;

            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);
            // itemresult is read without a null check, so the response must carry an item array
            // (it may be empty).
            for (int i = 0; i < response.itemresult.Length; i++)
            {
                drItemResult = ds.Tables["ItemResult"].NewRow();

                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;

                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }

            if (response.commentary != null)
            {
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    drItemResult = ds.Tables["CommentaryDetail"].NewRow();

                    drItemResult["RequestID"] = new Guid(response.requestid);
                    drItemResult["Id"] = response.commentary[j].id;
                    drItemResult["Code"] = response.commentary[j].code;
                    drItemResult["Commentary"] = response.commentary[j].commentary;

                    ds.Tables["CommentaryDetail"].Rows.Add(drItemResult);
                }
            }
        }

        /// <summary>
        /// Same as the SubmitClaimResponse3Type overload except that this response type carries no
        /// commentary rows.
        /// </summary>
        private void AddClaimResponseRow_V3(ref DataSet ds, SubmitClaimResponse2Type response, DataRow drResponse)
        {
            DataRow drItemResult = null;
            DataRow drClaimResponse = ds.Tables["ClaimResponse"].NewRow();

            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimAmount"] = response.claimamount;
            drClaimResponse["ClaimStatus"] = response.claimstatus;

            ds.Tables["ClaimResponse"].Rows.Add(drClaimResponse);
            for (int i = 0; i < response.itemresult.Length; i++)
            {
                drItemResult = ds.Tables["ItemResult"].NewRow();

                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;

                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }
        }

        /// <summary>
        /// Writes to a PreAssessmentClaimResponse table and expects ItemResult to have Diagnosis,
        /// Treatment, Tooth and Position columns, so the caller's ds must already hold those tables
        /// and columns.
        /// </summary>
        private void AddPAClaimResponseRow_V3(ref DataSet ds, PreAssessmentClaimResponse3Type response, DataRow drResponse)
        {
            DataRow drItemResult = null;
            DataRow drClaimResponse = ds.Tables["PreAssessmentClaimResponse"].NewRow();

            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimStatus"] = response.claimstatus;

            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(drClaimResponse);
            for (int i = 0; i < response.itemresult.Length; i++)
            {
                drItemResult = ds.Tables["ItemResult"].NewRow();

                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;

                // Optional item fields are written only when present, so missing values stay
                // DBNull instead of being set to null.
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

            if (response.commentary != null)
            {
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    drItemResult = ds.Tables["CommentaryDetail"].NewRow();

                    drItemResult["RequestID"] = new Guid(response.requestid);
                    drItemResult["Id"] = response.commentary[j].id;
                    drItemResult["Code"] = response.commentary[j].code;
                    drItemResult["Commentary"] = response.commentary[j].commentary;

                    ds.Tables["CommentaryDetail"].Rows.Add(drItemResult);
                }
            }
        }

        /// <summary>
        /// Pre-assessment claim variant without the optional item fields and without commentary.
        /// </summary>
        private void AddPAClaimResponseRow_V3(ref DataSet ds, PreAssessmentClaimResponse2Type response, DataRow drResponse)
        {
            DataRow drItemResult = null;
            DataRow drClaimResponse = ds.Tables["PreAssessmentClaimResponse"].NewRow();

            drClaimResponse["RequestID"] = new Guid(response.requestid);
            drClaimResponse["ClaimID"] = response.claimid;
            drClaimResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            drClaimResponse["ClaimStatus"] = response.claimstatus;

            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(drClaimResponse);
            for (int i = 0; i < response.itemresult.Length; i++)
            {
                drItemResult = ds.Tables["ItemResult"].NewRow();

                drItemResult["RequestID"] = new Guid(response.requestid);
                drItemResult["ItemID"] = int.Parse(response.itemresult[i].itemid);
                drItemResult["ItemStatus"] = response.itemresult[i].status;
                drItemResult["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;

                ds.Tables["ItemResult"].Rows.Add(drItemResult);
            }
        }

        /// <summary>
        /// Writes one PreAssessmentSTBResponse row, mapping pastbid and pastbstatus to the
        /// PatientSTB columns along with the validity window, then adds every commentary entry. The
        /// caller's ds must already contain both target tables.
        /// </summary>
        private void AddPASTBResponseRow_V3(ref DataSet ds, PreAssessmentSTBResponse3Type response, DataRow drResponse)
        {
            DataRow drItemResult = null;
            DataRow drSTBResponse = ds.Tables["PreAssessmentSTBResponse"].NewRow();

            drSTBResponse["RequestID"] = new Guid(response.requestid);
            drSTBResponse["PatientSTBId"] = response.pastbid;
            drSTBResponse["PatientSTBStatus"] = response.pastbstatus;
            drSTBResponse["ValidFrom"] = response.validfrom;
            drSTBResponse["ValidTo"] = response.validto;
            drSTBResponse["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            ds.Tables["PreAssessmentSTBResponse"].Rows.Add(drSTBResponse);
            if (response.commentary != null)
            {
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    drItemResult = ds.Tables["CommentaryDetail"].NewRow();

                    drItemResult["RequestID"] = new Guid(response.requestid);
                    drItemResult["Id"] = response.commentary[j].id;
                    drItemResult["Code"] = response.commentary[j].code;
                    drItemResult["Commentary"] = response.commentary[j].commentary;

                    ds.Tables["CommentaryDetail"].Rows.Add(drItemResult);
                }
            }
        }

        /// <summary>
        /// Sends a pre-assessment STB request for the first SEClaimMessage row and returns that
        /// row's SeClaimMessageID when the service answers with a receipt. It returns -1 when ds
        /// has no claim rows or the answer is some other non-error type. Service errors, null
        /// answers and transport failures are thrown as OpusException. On success ds is replaced by
        /// the saved DataSet.
        /// </summary>
        public virtual int TandenPreAssessmentSTBRequest_V3(
            string strUserSSN, int businessID, string organizationNo, ref DataSet ds,
            string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            PreAssessmentSTBRequest3Type pastbRequest = new PreAssessmentSTBRequest3Type();
            OpusException opusException = null;
            ResponseType response = null;
            try
            {
                //Check if claims exist
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1) return -1;

                //Create ChoiceType
                ItemChoiceType6 ict = ItemChoiceType6.socialsecuritynumber;

                //Create Soap service
                var ws = new TandenService(UrlEndpoint, WSCriticalTimeout);

                //Add X509 certificate to service
                ws.ClientCertificates.Add(GetTandenCertificate_V3(businessID));

                //Get first column of requestet columns
                DataRow drClaim = null;
                // Only row 0 is sent; any further rows in the table are ignored by this request.
                string item = "";
                drClaim = ds.Tables["SEClaimMessage"].Rows[0];

                //Get patientdtetails for the reqeuest
                item = GetPatientIdentity_V3((int)drClaim["PatientActor_ID"], ref ict, country, displayedPersonalNo, euCertificate, passportNo);

                //Add data to SOAP object
                pastbRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.PreAssessmentSTBv3.ToString();
                // An existing RequestID is reused. Otherwise a new GUID is generated and written
                // back to the claim row, so the saved row and the request share the same ID.
                if (drClaim["RequestID"] != System.DBNull.Value)
                    pastbRequest.requestid = drClaim["RequestID"].ToString();
                else
                {
                    pastbRequest.requestid = Guid.NewGuid().ToString();
                    drClaim["RequestID"] = new Guid(pastbRequest.requestid);
                }
                pastbRequest.vendorname = _vendorname;
                pastbRequest.productname = _productname;
                pastbRequest.versionnumber = _productVersion;
                // The organization number is stripped of hyphens and then spaces, for example
                // "12-34 56" becomes "123456". The user SSN only has hyphens removed.
                pastbRequest.organizationnumber = organizationNo.Replace("-", "");
                pastbRequest.organizationnumber = pastbRequest.organizationnumber.Replace(" ", "");
                pastbRequest.userid = strUserSSN.Replace("-", "");
                // externalid is set to the same value as requestid.
                pastbRequest.externalid = pastbRequest.requestid;
                pastbRequest.clinicid = Functions.NotDBNullInt(drClaim["ClinicID"]).ToString();

                // add the patient indentification to the service object
                pastbRequest.Item = item;
                // ItemElementName tells the serializer which identity element Item holds.
                // GetPatientIdentity_V3 may change ict by reference from its socialsecuritynumber
                // default.
                pastbRequest.ItemElementName = ict;

                //add the stb cause
                pastbRequest.stbcause = cause;

                //Post request to web services
                response = ws.FKTVPreAssessmentSTBv3(pastbRequest);

                //Prepare response to return
                if (response == null)
                    opusException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else
                {
                    // An error response becomes an OpusException here but is thrown only after the
                    // try block, so the catch below never wraps it.
                    if (response.GetType() == typeof(ErrorResponseType))
                        opusException = GetOpusException_V3((ErrorResponseType)response, true);
                }
            }
            catch (Exception ex)
            {
                OpusException oException = null;
                // Exceptions are matched by exact type, so a subclass of WebException or
                // SoapException falls through to the generic ServerGeneral wrapper.
                if (ex.GetType() == typeof(System.Net.WebException))
                    oException = new OpusException("An error occured while trying to access the network",
                        OpusExceptionType.ServerGeneral, (System.Net.WebException)ex);
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    SoapException e = (SoapException)ex;
                    // For SOAP faults the message is the inner text of the fault's Detail node.
                    oException = new OpusException(e.Detail.InnerText, OpusExceptionType.ServerGeneral, e);
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    oException = (OpusException)ex;
                }
                else
                    oException = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);

                throw oException;
            }

            if (opusException != null)
                throw opusException;
            else
            {
                try
                {
                    // Only a ReceiptType response updates the database; any other non-error type
                    // returns -1 with nothing saved.
                    if (response.GetType() == typeof(ReceiptType))
                    {
                        SqlTransaction tr = null;
                        SqlConnection con = null;
                        try
                        {
                            // "SeClaimMessage" resolves to the same table as "SEClaimMessage"
                            // because DataTableCollection matches names case-insensitively when
                            // only one table fits.
                            DataRow drClaimData = ds.Tables["SeClaimMessage"].Rows[0];
                            drClaimData["PatientID"] = pastbRequest.Item;
                            drClaimData["RequestID"] = pastbRequest.requestid;
                            drClaimData["Submitted"] = true;
                            drClaimData["SubmittedDate"] = DateTime.Now;

                            //Konvertering till Request-Pending
                            drClaimData["PreAssessmentClaimStatus"] = 2;

                            // The save runs on its own connection and transaction, so the claim
                            // row changes above are committed together or not at all.
                            con = new SqlConnection(LoginInfo.ConnectionString);
                            con.Open();

                            tr = con.BeginTransaction();

                            //Save XML to SeClaimMessage-table
                            UpdateSeClaimMessageTable_V3(ref con, ref tr, ref ds);

                            // Commit must come before the return. The catch rolls back on any
                            // failure, including one raised by the save.
                            tr.Commit();

                            // The returned ID is read from drClaimData after the save, so it
                            // depends on the row the save wrote back.
                            return int.Parse(drClaimData["SeClaimMessageID"].ToString());
                        }
                        catch (Exception e)
                        {
                            if (tr != null)
                                tr.Rollback();

                            throw e;
                        }
                        finally
                        {
                            // The connection is closed on every path out of the save block,
                            // including after a rollback.
                            if (con != null)
                                con.Close();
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

        /// <summary>
        /// Builds ClaimResponse, ItemResult and CommentaryDetail tables from every unhandled Claim,
        /// ReverseClaim and ReverseClaim2 response stored for businessID and filtered by requestID.
        /// Each stored message is deserialized and routed to the matching AddClaimResponseRow_V3
        /// overload.
        /// </summary>
        public virtual DataSet GetSubmitClaimResponse_V3(int businessID, Guid requestID)
        {
            TandenFetcher fetcher = new TandenFetcher();

            System.IO.MemoryStream stream = null;
            object resp = null;
            GetMessageResponseType messageResponse = null;
            ClaimResponseType claimresponse = null;
            ReverseClaimResponseType rClaimresponse = null;
            ReverseClaimResponse2Type r2Claimresponse = null;
            SubmitClaimResponse3Type submitclaimresponse = null;
            SubmitClaimResponse2Type submitclaimresponse2 = null;

            fetcher.LoginInfo = this.LoginInfo;

            List<FKResoponseType> messageTypes = new List<FKResoponseType>();
            messageTypes.Add(FKResoponseType.Claim);
            messageTypes.Add(FKResoponseType.ReverseClaim);
            messageTypes.Add(FKResoponseType.ReverseClaim2);
            DataSet ds = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, messageTypes, requestID);

            // The result tables are built here and need no schema from the database.
            // CommentaryDetail is added after ItemResult because only some overloads fill it.
            DataSet dsRes = new DataSet();
            dsRes.Tables.Add(new DataTable("ClaimResponse"));
            dsRes.Tables.Add(new DataTable("ItemResult"));
            dsRes.Tables["ClaimResponse"].Columns.Add("RequestID", typeof(Guid));
            dsRes.Tables["ClaimResponse"].Columns.Add("ClaimID", typeof(string));
            dsRes.Tables["ClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
            dsRes.Tables["ClaimResponse"].Columns.Add("ClaimStatus", typeof(string));
            dsRes.Tables["ClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            dsRes.Tables["ItemResult"].Columns.Add("RequestID", typeof(Guid));
            dsRes.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
            dsRes.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(string));
            dsRes.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(string));

            dsRes.Tables.Add(new DataTable("CommentaryDetail"));
            dsRes.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            dsRes.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            dsRes.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            dsRes.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            for (int ictr = 0; ictr < ds.Tables["SeFKResponseMessage"].Rows.Count; ictr++)
            {
                //Deserialize binary 'XMLMessage' to Xml
                XmlSerializer serializer = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType));
                BinaryFormatter formatter = new BinaryFormatter();
                // The binder controls which type names the stored bytes may resolve to, so V2 and
                // V3 message types can both be read back.
                formatter.Binder = new BusinessLogicSerializationBinder();
                stream = new System.IO.MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[ictr]["XMLMessage"]);
                resp = formatter.Deserialize(stream);

                //Var 2 (rewrote cde for ws 2) V2 fr oldMessages
                if (resp.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType))
                    messageResponse = (GetMessageResponseType)resp;
                else if (resp.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                    messageResponse = (GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)resp;
                else
                    messageResponse = (GetMessageResponseType)resp;

                if (messageResponse != null)
                {
                    // Dispatch uses exact runtime types. Any Item not matched by the first four
                    // checks is cast to SubmitClaimResponse3Type, so an unexpected type throws
                    // InvalidCastException and ends the whole call.
                    if (messageResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ClaimResponseType))
                    {
                        claimresponse = (OPUS.DataAccess.Dental.TandenV3.ClaimResponseType)messageResponse.Item;
                        AddClaimResponseRow_V3(ref dsRes, claimresponse, ds.Tables["SeFKResponseMessage"].Rows[ictr]);
                        stream.Close();
                    }
                    else if (messageResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ReverseClaimResponseType))
                    {
                        rClaimresponse = (OPUS.DataAccess.Dental.TandenV3.ReverseClaimResponseType)messageResponse.Item;
                        AddClaimResponseRow_V3(ref dsRes, rClaimresponse, ds.Tables["SeFKResponseMessage"].Rows[ictr]);
                        stream.Close();
                    }
                    else if (messageResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.ReverseClaimResponse2Type))
                    {
                        r2Claimresponse = (OPUS.DataAccess.Dental.TandenV3.ReverseClaimResponse2Type)messageResponse.Item;
                        AddClaimResponseRow_V3(ref dsRes, r2Claimresponse, ds.Tables["SeFKResponseMessage"].Rows[ictr]);
                        stream.Close();
                    }
                    else if (messageResponse.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.SubmitClaimResponse2Type))
                    {
                        submitclaimresponse2 = (OPUS.DataAccess.Dental.TandenV3.SubmitClaimResponse2Type)messageResponse.Item;
                        AddClaimResponseRow_V3(ref dsRes, submitclaimresponse2, ds.Tables["SeFKResponseMessage"].Rows[ictr]);
                        stream.Close();
                    }
                    else
                    {
                        submitclaimresponse = (OPUS.DataAccess.Dental.TandenV3.SubmitClaimResponse3Type)messageResponse.Item;
                        AddClaimResponseRow_V3(ref dsRes, submitclaimresponse, ds.Tables["SeFKResponseMessage"].Rows[ictr]);
                        stream.Close();
                    }
                }

                // Each message sets its own variable before use, so these resets do not change
                // which overload later messages reach.
                submitclaimresponse = null;
                claimresponse = null;
                rClaimresponse = null;
                r2Claimresponse = null;
            }

            return dsRes;
        }

        /// <summary>
        /// Builds ContractResponse and CommentaryDetails tables from the unhandled Subscription
        /// responses for a business. It handles both the older and the version 3 dental-care
        /// notification item types. Rows whose item matches neither type are dropped.
        /// </summary>
        public virtual DataSet GetDentalCareContractResponse_V3(int businessID)
        {
            TandenFetcher fetcher = new TandenFetcher();

            System.IO.MemoryStream stream = null;
            object resp = null;
            GetMessageResponseType messageResponse = null;
            SubscriptionDentalCareNotificationResponse3Type subscriptionresponse = null;
            SubscriptionDentalCareNotificationResponseType subscriptionresponse2 = null;

            fetcher.LoginInfo = this.LoginInfo;
            DataSet ds = fetcher.GetUnhandeledMessagesByBusinessID_V3(
                businessID, FKResoponseType.Subscription);

            // The commentary table here is named "CommentaryDetails", unlike "CommentaryDetail" in
            // GetSubmitClaimResponse_V3, so consumers must use the right name for each result.
            DataSet dsRes = new DataSet();
            dsRes.Tables.Add(new DataTable("ContractResponse"));
            DataRow drContractRes = null;

            dsRes.Tables["ContractResponse"].Columns.Add("RequestID", typeof(Guid));
            dsRes.Tables["ContractResponse"].Columns.Add("ContractID", typeof(long));
            dsRes.Tables["ContractResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            dsRes.Tables["ContractResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
            dsRes.Tables["ContractResponse"].Columns.Add("RfrID", typeof(Int64));
            dsRes.Tables["ContractResponse"].Columns.Add("RfrStatus", typeof(int));

            dsRes.Tables.Add(new DataTable("CommentaryDetails"));
            dsRes.Tables["CommentaryDetails"].Columns.Add("RequestID", typeof(Guid));
            dsRes.Tables["CommentaryDetails"].Columns.Add("Id", typeof(int));
            dsRes.Tables["CommentaryDetails"].Columns.Add("Code", typeof(int));
            dsRes.Tables["CommentaryDetails"].Columns.Add("Commentary", typeof(string));

            for (int ictr = 0; ictr < ds.Tables["SeFKResponseMessage"].Rows.Count; ictr++)
            {
                // The row is created before the type check and added only in a matching branch, so
                // an unmatched message leaves no row behind.
                drContractRes = dsRes.Tables["ContractResponse"].NewRow();

                //Deserialize binary 'XMLMessage' to Xml
                XmlSerializer serializer = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType));
                BinaryFormatter formatter = new BinaryFormatter();
                formatter.Binder = new BusinessLogicSerializationBinder();
                stream = new System.IO.MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[ictr]["XMLMessage"]);
                resp = formatter.Deserialize(stream);

                //Var 2
                if (resp.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                    messageResponse = (GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)resp;
                else
                    messageResponse = (GetMessageResponseType)resp;

                // The older notification type needs atbusagetotal to be present and numeric. Its
                // contractid is parsed as int, while the V3 branch parses contractid as Int64.
                if (messageResponse.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponseType))
                {
                    subscriptionresponse2 = (SubscriptionDentalCareNotificationResponseType)messageResponse.Item;

                    drContractRes["RequestID"] = new Guid(subscriptionresponse2.requestid);
                    // "contractID" reaches the ContractID column because DataRow column lookup
                    // ignores case.
                    drContractRes["contractID"] = int.Parse(subscriptionresponse2.contractid);
                    drContractRes["AtbUsageTotal"] = decimal.Parse(subscriptionresponse2.atbusagetotal);
                    drContractRes["ReceivedTime"] = (DateTime)ds.Tables["SeFKResponseMessage"].Rows[ictr]["ReceivedTime"];
                    dsRes.Tables["ContractResponse"].Rows.Add(drContractRes);

                    stream.Close();
                }

                // OPUS Version 3
                else if (messageResponse.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse3Type))
                {
                    stream.Close();
                    subscriptionresponse = (SubscriptionDentalCareNotificationResponse3Type)messageResponse.Item;

                    drContractRes["RequestID"] = new Guid(subscriptionresponse.requestid);
                    drContractRes["contractID"] = System.Int64.Parse(subscriptionresponse.contractid);

                    // totalreimbursementamount and rfrid are optional; when absent the columns
                    // stay DBNull.
                    if (subscriptionresponse.totalreimbursementamount != null)
                        drContractRes["AtbUsageTotal"] = decimal.Parse(subscriptionresponse.totalreimbursementamount);
                    drContractRes["ReceivedTime"] =
                        (DateTime)ds.Tables["SeFKResponseMessage"].Rows[ictr]["ReceivedTime"];

                    if (subscriptionresponse.rfrid != null)
                        drContractRes["RfrID"] = System.Int64.Parse(subscriptionresponse.rfrid);

                    // Service status letters map to FKRfrStatus values: M to ManualHandling, A to
                    // Approved and D to Declined. Any other value leaves RfrStatus DBNull.
                    switch (subscriptionresponse.rfrstatus)
                    {
                        case RfrStatus.M: drContractRes["RfrStatus"] = FKRfrStatus.ManualHandling; break;
                        case RfrStatus.A: drContractRes["RfrStatus"] = FKRfrStatus.Approved; break;
                        case RfrStatus.D: drContractRes["RfrStatus"] = FKRfrStatus.Declined; break;
                    }

                    dsRes.Tables["ContractResponse"].Rows.Add(drContractRes);

                    if (subscriptionresponse.commentary != null)
                    {
                        for (int j = 0; j < subscriptionresponse.commentary.Length; j++)
                        {
                            // drContractRes is reused for the commentary rows, which is safe
                            // because the contract row was already added to its table.
                            drContractRes = dsRes.Tables["CommentaryDetails"].NewRow();

                            drContractRes["RequestID"] = new Guid(subscriptionresponse.requestid);
                            drContractRes["Id"] = subscriptionresponse.commentary[j].id;
                            drContractRes["Code"] = subscriptionresponse.commentary[j].code;
                            drContractRes["Commentary"] = subscriptionresponse.commentary[j].commentary;

                            dsRes.Tables["CommentaryDetails"].Rows.Add(drContractRes);
                        }
                    }

                }
            }

            return dsRes;
        }

        /// <summary>
        /// Convenience overload that passes Guid.Empty as the request filter to the main
        /// GetSubmitClaimResponse_V3.
        /// </summary>
        public virtual DataSet GetSubmitClaimResponse_V3(int businessID)
        {
            return GetSubmitClaimResponse_V3(businessID, Guid.Empty);
        }

        /// <summary>
        /// Like the claim fetch wrappers, this returns null on any exception instead of throwing.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicID_V3(string clinicID, int fkActorID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                return fetcher.GetSubscriptionInfoByClinicID_V3(clinicID, fkActorID);
            }
            catch (Exception)
            {
                return null;
            }
        }
    }
}
