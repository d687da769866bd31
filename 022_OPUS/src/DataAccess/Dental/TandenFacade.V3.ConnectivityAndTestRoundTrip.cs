/*
 * Reads, processes and sends messages for a dental claims web service in its V3 message format.
 * The test methods build a request with a fresh GUID, attach the business's client certificate,
 * call the service and return the request ID. The caller can later match that ID against stored
 * replies read by GetTestRoundTripResponse_V3. ProcessClaimResponses_V3 takes each kind of stored
 * reply for one request ID and writes it into the clinic's unhandled claim messages and their
 * treatments. It then saves those rows and marks the processed replies as handled in one
 * transaction. GetFKResponseResultType_V3 turns the service's status letters into the numeric
 * codes stored on claim messages.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV3;
using System.Security.Cryptography.X509Certificates;
using System.Xml.Serialization;
using System.Net;
using System.Collections.Generic;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;

namespace OPUS.DataAccess.Dental
{
  public partial class TandenFacade : OPUS.DataAccess.Base
  {

    /// <summary>
    /// Maps a claim status string to a numeric result code. The input is trimmed and upper-cased
    /// first, so " a " and "1" both give 1. "D" or "2" gives 2, "3" gives 3, "M" gives 4, "P" gives
    /// 5 and "S" gives 6. Any other value, including an empty string, gives 0.
    /// </summary>
    private short GetFKResponseResultType_V3(string s)
    {
      switch (s.Trim().ToUpper())
      {
        case "A":
        case "1":
          return 1;
        case "D":
        case "2":
          return 2;
        case "3":
          return 3;
        case "P":
          return 5;
        case "M":
          return 4;
        case "S":
          return 6;
        default:
          return 0;
      }

    }

    /// <summary>
    /// Builds a one-table DataSet with RequestID and ReceivedTime for every unhandled TestRoundTrip
    /// reply stored for the business. Each reply is kept as a binary-serialized message in the
    /// XMLMessage column and is deserialized here. Nothing in this method marks the replies as
    /// handled, so calling it again returns the same rows.
    /// </summary>
    public virtual DataSet GetTestRoundTripResponse_V3(int businessID)
    {
      TandenFetcher fFetcher = new TandenFetcher();
      MemoryStream messageMemStream = null;
      object obj = null;
      GetMessageResponseType gmrt = null;
      TestRoundTripResponseType trrt = null;
      fFetcher.LoginInfo = this.LoginInfo;
      DataSet ds = fFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.TestRoundTrip);
      DataSet dsResult = new DataSet();
      dsResult.Tables.Add(new DataTable("TestRoundTripResponse"));
      DataRow newRow = null;
      dsResult.Tables["TestRoundTripResponse"].Columns.Add("RequestID", typeof(Guid));
      dsResult.Tables["TestRoundTripResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

      // One output row is made for each stored message. If the SeFKResponseMessage table has no
      // rows, the result is an empty table that still has both columns.
      for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
      {
        newRow = dsResult.Tables["TestRoundTripResponse"].NewRow();
        XmlSerializer myXmlSerializer = new XmlSerializer(typeof(ResponseType));
        BinaryFormatter myBinaryFormatter = new BinaryFormatter();
        // The binder controls which types the formatter may resolve while it reads the stored
        // bytes.
        myBinaryFormatter.Binder = new BusinessLogicSerializationBinder();
        messageMemStream = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

        obj = myBinaryFormatter.Deserialize(messageMemStream);

        // Messages stored in the older V2 shape are cast to the V2 type first and then converted
        // to the V3 type. After this step the rest of the loop only deals with V3 objects.
        if (obj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
        {
          gmrt = (GetMessageResponseType)(TandenV2.GetMessageResponseType)obj;
        }
        else
        {
          gmrt = (GetMessageResponseType)obj;
        }
        // If the message item is not a test round-trip reply, this cast throws
        // InvalidCastException and the whole call fails.
        trrt = (TestRoundTripResponseType)gmrt.Item;

        messageMemStream.Close();

        // The service sends the request ID as a string. The Guid constructor throws if that string
        // is not a valid GUID.
        newRow["RequestID"] = new Guid(trrt.requestid);

        newRow["ReceivedTime"] = (DateTime)ds.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
        dsResult.Tables["TestRoundTripResponse"].Rows.Add(newRow);
      }
      return dsResult;
    }


    /// <summary>
    /// Applies every stored service reply for one request to the clinic's unhandled claim messages,
    /// and returns the changed DataSet. The replies are handled in a fixed order: claim replies,
    /// pre-assessments, pre-assessment STB, errors, then attachments. Later passes can overwrite
    /// fields set by earlier ones for the same request. Most status changes are skipped when a
    /// message's FKResponse is already Ok. Commentary, handled-ID tracking and attachment
    /// registration run either way.
    /// </summary>
    public virtual DataSet ProcessClaimResponses_V3(int businessID, string clinicID, Guid requestID)
    {
      TandenFetcher fFetcher = new TandenFetcher();
      TandenModifier fModifier = new TandenModifier();
      SqlTransaction Trans = null;
      SqlConnection myConnection = null;
      fFetcher.LoginInfo = this.LoginInfo;
      fModifier.LoginInfo = this.LoginInfo;
      DataSet FKResponse = this.GetSubmitClaimResponse_V3(businessID, requestID);
      DataSet SeClaimMessages = this.GetUnHandledClaimMessageByClinicID_V3(clinicID);
      DataSet PreAssess = this.GetPreAssessmentClaimResponse_V3(businessID, requestID);
      DataSet PreAssSTB = this.GetPreAssessmentSTBResponse_V3(businessID, requestID);
      DataSet ErrorRes = this.GetErrorResponse_V3(businessID, requestID);
      DataSet AttachmentRes = this.GetAttachmentResponse_V3(businessID, requestID);
      // The views are re-filtered for each reply row. Index 0 of SeClaimMessages_DV is the claim
      // message that matches the current RequestID.
      DataView SeClaimMessages_DV = new DataView(SeClaimMessages.Tables["SeClaimMessage"]);
      DataView SeClaimMessageTreatments_DV = new DataView(SeClaimMessages.Tables["SeClaimMessagetreatments"]);
      DataView FKResponse_DV = new DataView(FKResponse.Tables["ItemResult"]);
      DataView PreAssess_DV = new DataView(PreAssess.Tables["ItemResult"]);
      DataView FKResCommentarySubm_DV = new DataView(FKResponse.Tables["CommentaryDetail"]);
      DataView PreAssCommentarySubm_DV = new DataView(PreAssess.Tables["CommentaryDetail"]);
      DataView PreAssSTBCommentarySubm_DV = new DataView(PreAssSTB.Tables["CommentaryDetail"]);
      DataRow myRow = null;
      // Collects the request IDs whose replies were matched to a claim message. Only these IDs are
      // marked handled at the end. A reply with no matching message stays unhandled for a later
      // run. The same ID can be added once per reply set it appears in.
      List<Guid> RequestIDs = new List<Guid>();


      for (int i = 0; i < FKResponse.Tables["ClaimResponse"].Rows.Count; i++)
      {
        myRow = FKResponse.Tables["ClaimResponse"].Rows[i];
        SeClaimMessages_DV.RowFilter = "RequestID = '" + myRow["RequestID"].ToString() + "'";
        FKResponse_DV.RowFilter = "RequestID = '" + myRow["RequestID"].ToString() + "'";
        FKResCommentarySubm_DV.RowFilter = "RequestID = '" + myRow["RequestID"].ToString() + "'";
        // Only the first claim message with this RequestID is updated.
        if (SeClaimMessages_DV.Count > 0)
        {
          if (Functions.NotDBNullInt(SeClaimMessages_DV[0]["FKResponse"]) != (int)FKResponseResultType.Ok)
          {
            SeClaimMessages_DV[0]["ClaimID"] = myRow["ClaimID"];
            SeClaimMessages_DV[0]["FKResponse"] = this.GetFKResponseResultType_V3(myRow["ClaimStatus"].ToString());
            SeClaimMessages_DV[0]["FKResponseDate"] = myRow["ReceivedTime"];
            // Clears any message left by an earlier error reply, so a new claim reply replaces it.
            SeClaimMessages_DV[0]["FKResponseMessage"] = "";

            if (myRow["ClaimAmount"] != DBNull.Value)
            {
              SeClaimMessages_DV[0]["ClaimAmountResult"] = myRow["ClaimAmount"];
            }
            SeClaimMessageTreatments_DV.RowFilter = "SEClaimMessage_ID = " + SeClaimMessages_DV[0]["SEClaimMessageID"].ToString();
            SeClaimMessages_DV[0]["Submitted"] = 1;
            if (SeClaimMessages_DV[0]["SubmittedDate"] == DBNull.Value)
            {
              SeClaimMessages_DV[0]["SubmittedDate"] = myRow["ReceivedTime"];
            }
            // All treatments of the message are first set to accepted ("A") with no comment. The
            // loop below then overrides only the items the reply lists, so an item missing from
            // ItemResult stays accepted.
            for (int n = 0; n < SeClaimMessageTreatments_DV.Count; n++)
            {
              SeClaimMessageTreatments_DV[n]["SubmitResult"] = "A";
              SeClaimMessageTreatments_DV[n]["SubmitResultComment"] = "";
            }
            for (int n = 0; n < FKResponse_DV.Count; n++)
            {
              // Narrows the treatment view to the item in the reply. If several treatments share
              // the ItemID, only the first one gets the item's status and comment.
              SeClaimMessageTreatments_DV.RowFilter = "SEClaimMessage_ID = " + SeClaimMessages_DV[0]["SeClaimMessageID"].ToString() + " and ItemID = " + FKResponse_DV[n]["ItemID"].ToString();
              if (SeClaimMessageTreatments_DV.Count > 0)
              {
                SeClaimMessageTreatments_DV[0]["SubmitResult"] = FKResponse_DV[n]["ItemStatus"];
                SeClaimMessageTreatments_DV[0]["SubmitResultComment"] = Functions.NotDBNullString(FKResponse_DV[n]["ReimbursementComment"]);
              }
            }
          }
          if (FKResCommentarySubm_DV.Count > 0)
          {
            for (int n = 0; n < FKResCommentarySubm_DV.Count; n++)
            {
              // Each commentary line is added to the existing text with a newline. This step is
              // outside the Ok check, so it runs on every call that finds this request, even when
              // the status was already Ok.
              SeClaimMessages_DV[0]["FKResponseCommentary"] = SeClaimMessages_DV[0]["FKResponseCommentary"]?.ToString() + FKResCommentarySubm_DV[n]["Commentary"] + System.Environment.NewLine;
            }
          }
          RequestIDs.Add(new Guid(myRow["RequestID"].ToString()));
        }
      }
      for (int i = 0; i < PreAssess.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
      {
        myRow = PreAssess.Tables["PreAssessmentClaimResponse"].Rows[i];
        SeClaimMessages_DV.RowFilter = "RequestID = '" + myRow["RequestID"].ToString() + "'";
        PreAssess_DV.RowFilter = "RequestID = '" + myRow["RequestID"].ToString() + "'";
        PreAssCommentarySubm_DV.RowFilter = "RequestID = '" + myRow["RequestID"].ToString() + "'";
        if (SeClaimMessages_DV.Count > 0)
        {
          // A pre-assessment is applied only if it has at least one item result. Unlike the claim
          // pass, treatments are not reset to "A" first. Only the listed items change, and
          // ClaimAmountResult and FKResponseMessage are not touched.
          if (PreAssess_DV.Count > 0 && Functions.NotDBNullInt(SeClaimMessages_DV[0]["FKResponse"]) != (int)FKResponseResultType.Ok)
          {
            SeClaimMessageTreatments_DV.RowFilter = "SEClaimMessage_ID = " + SeClaimMessages_DV[0]["SEClaimMessageID"].ToString();
            SeClaimMessages_DV[0]["ClaimID"] = myRow["ClaimID"];
            SeClaimMessages_DV[0]["FKResponse"] = this.GetFKResponseResultType_V3(myRow["ClaimStatus"].ToString());
            SeClaimMessages_DV[0]["FKResponseDate"] = myRow["ReceivedTime"];
            SeClaimMessages_DV[0]["Submitted"] = 1;
            if (SeClaimMessages_DV[0]["SubmittedDate"] == DBNull.Value)
            {
              SeClaimMessages_DV[0]["SubmittedDate"] = myRow["ReceivedTime"];
            }

            for (int n = 0; n < PreAssess_DV.Count; n++)
            {
              SeClaimMessageTreatments_DV.RowFilter = "SEClaimMessage_ID = " + SeClaimMessages_DV[0]["SeClaimMessageID"].ToString() + " and ItemID = " + PreAssess_DV[n]["ItemID"].ToString();
              if (SeClaimMessageTreatments_DV.Count > 0)
              {
                SeClaimMessageTreatments_DV[0]["SubmitResult"] = PreAssess_DV[n]["ItemStatus"];
                // A null reimbursement comment is stored as an empty string.
                SeClaimMessageTreatments_DV[0]["SubmitResultComment"] = PreAssess_DV[n]["ReimbursementComment"] != DBNull.Value ? PreAssess_DV[n]["ReimbursementComment"] : "";
              }
            }
          }
          if (PreAssCommentarySubm_DV.Count > 0)
          {
            for (int n = 0; n < PreAssCommentarySubm_DV.Count; n++)
            {
              SeClaimMessages_DV[0]["FKResponseCommentary"] = SeClaimMessages_DV[0]["FKResponseCommentary"]?.ToString() + PreAssCommentarySubm_DV[n]["Commentary"] + System.Environment.NewLine;
            }
          }
          RequestIDs.Add(new Guid(myRow["RequestID"].ToString()));
        }
      }

      for (int i = 0; i < PreAssSTB.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
      {
        myRow = PreAssSTB.Tables["PreAssessmentSTBResponse"].Rows[i];
        SeClaimMessages_DV.RowFilter = "RequestID = '" + myRow["RequestID"].ToString() + "'";
        PreAssSTBCommentarySubm_DV.RowFilter = "RequestID = '" + myRow["RequestID"].ToString() + "'";
        if (SeClaimMessages_DV.Count > 0)
        {
          if (Functions.NotDBNullInt(SeClaimMessages_DV[0]["FKResponse"]) != (int)FKResponseResultType.Ok)
          {
            // For STB replies, the patient STB id is put in the ClaimID column and the STB status
            // sets the result code. Treatments are not changed in this pass.
            SeClaimMessages_DV[0]["ClaimID"] = myRow["PatientSTBId"];
            SeClaimMessages_DV[0]["FKResponse"] = this.GetFKResponseResultType_V3(myRow["PatientSTBStatus"].ToString());
            SeClaimMessages_DV[0]["FKResponseDate"] = myRow["ReceivedTime"];
            SeClaimMessages_DV[0]["Submitted"] = 1;
            if (SeClaimMessages_DV[0]["SubmittedDate"] == DBNull.Value)
            {
              SeClaimMessages_DV[0]["SubmittedDate"] = myRow["ReceivedTime"];
            }
          }
          if (PreAssSTBCommentarySubm_DV.Count > 0)
          {
            for (int n = 0; n < PreAssSTBCommentarySubm_DV.Count; n++)
            {
              SeClaimMessages_DV[0]["FKResponseCommentary"] = SeClaimMessages_DV[0]["FKResponseCommentary"]?.ToString() + PreAssSTBCommentarySubm_DV[n]["Commentary"] + System.Environment.NewLine;
            }
          }
          RequestIDs.Add(new Guid(myRow["RequestID"].ToString()));
        }
      }
      myRow = null;
      for (int i = 0; i < ErrorRes.Tables["ErrorResponse"].Rows.Count; i++)
      {
        myRow = ErrorRes.Tables["ErrorResponse"].Rows[i];
        SeClaimMessages_DV.RowFilter = "RequestID = '" + myRow["RequestID"].ToString() + "'";
        if (SeClaimMessages_DV.Count > 0)
        {
          SeClaimMessageTreatments_DV.RowFilter = "SeClaimMessage_ID = " + SeClaimMessages_DV[0]["SeClaimMessageID"].ToString();
          if (Functions.NotDBNullInt(SeClaimMessages_DV[0]["FKResponse"]) != (int)FKResponseResultType.Ok)
          {
            // Any error reply first marks the message NotOk and stores the error text. The two
            // checks below can then replace that result code.
            SeClaimMessages_DV[0]["FkResponseMessage"] = myRow["ErrorText"];
            SeClaimMessages_DV[0]["FKResponse"] = FKResponseResultType.NotOk;
            SeClaimMessages_DV[0]["FKResponseDate"] = myRow["ReceivedTime"];
            // Error code "002" undoes the submission: Submitted becomes 0, SubmittedDate is
            // cleared, and the result becomes TechnicalError.
            if (Functions.NotDBNullString(myRow["ErrorCode"]) == "002")
            {
              SeClaimMessages_DV[0]["Submitted"] = 0;
              SeClaimMessages_DV[0]["SubmittedDate"] = DBNull.Value;
              SeClaimMessages_DV[0]["FKResponseDate"] = myRow["ReceivedTime"];
              SeClaimMessages_DV[0]["FKResponse"] = FKResponseResultType.TechnicalError;
            }
            // Error code "004" gives FKInternalError. The submission flags stay as they were.
            if (Functions.NotDBNullString(myRow["ErrorCode"]) == "004")
            {
              SeClaimMessages_DV[0]["FKResponse"] = FKResponseResultType.FKInternalError;
            }
            // Every treatment of the message is marked declined ("D"), and the error text is used
            // as its comment.
            for (int n = 0; n < SeClaimMessageTreatments_DV.Count; n++)
            {
              SeClaimMessageTreatments_DV[n]["SubmitResult"] = "D";
              SeClaimMessageTreatments_DV[n]["SubmitResultComment"] = myRow["ErrorText"];
            }
          }
          RequestIDs.Add(new Guid(myRow["RequestID"].ToString()));
        }
      }
      myRow = null;
      for (int i = 0; i < AttachmentRes.Tables["AttachmentResponse"].Rows.Count; i++)
      {
        myRow = AttachmentRes.Tables["AttachmentResponse"].Rows[i];
        SeClaimMessages_DV.RowFilter = "RequestID = '" + myRow["RequestID"].ToString() + "'";
        if (SeClaimMessages_DV.Count > 0)
        {
          SeClaimMessageTreatments_DV.RowFilter = "SeClaimMessage_ID = " + SeClaimMessages_DV[0]["SeClaimMessageID"].ToString();
          if (Functions.NotDBNullInt(SeClaimMessages_DV[0]["FKResponse"]) != (int)FKResponseResultType.Ok)
          {
            // Any attachment reply marks the message NotOk. All its treatments are declined with a
            // fixed comment.
            SeClaimMessages_DV[0]["FKResponse"] = FKResponseResultType.NotOk;
            SeClaimMessages_DV[0]["FKResponseDate"] = myRow["ReceivedTime"];
            for (int n = 0; n < SeClaimMessageTreatments_DV.Count; n++)
            {
              SeClaimMessageTreatments_DV[n]["SubmitResult"] = "D";
              SeClaimMessageTreatments_DV[n]["SubmitResultComment"] = "Error in ProcessClaim";
            }
          }
          // The attachment is registered in its own transaction, which is committed straight away
          // for each reply row. This happens even when the message was already Ok. It is not
          // rolled back if the final save below fails.
          Guid reqid = new Guid(myRow["RequestID"].ToString());
          myConnection = new SqlConnection(this.LoginInfo.ConnectionString);
          myConnection.Open();
          Trans = myConnection.BeginTransaction();
          FileController fc = new FileController();
          fc.SetTransactionContext(Trans);
          // The claim message ID is read back as text and parsed as an int. A non-numeric value
          // throws FormatException.
          fc.RegisterFKFileItemResponse(reqid, int.Parse(SeClaimMessages_DV[0]["SeClaimMessageID"].ToString()), (int)OPUS.Main.IntegrationSystemEnum.Tandlakarforbundet, (int)OPUS.Main.FKFileItemTypeEnum.RaintgenAttachment);
          Trans.Commit();
          myConnection.Close();
          Trans = null;
          RequestIDs.Add(reqid);
        }
      }

      // The final save writes the claim message changes, if there are any, and marks the collected
      // request IDs as handled in the same transaction. Either both happen or neither does.
      try
      {
        if (SeClaimMessages.HasChanges())
        {
          myConnection = new SqlConnection(this.LoginInfo.ConnectionString);
          myConnection.Open();
          Trans = myConnection.BeginTransaction();
          this.UpdateSeClaimMessageTable_V3(ref myConnection, ref Trans, ref SeClaimMessages);
          fModifier.SaveHandledFKResponseMessages_V3(ref myConnection, ref Trans, RequestIDs);
          Trans.Commit();
        }
        else
        {
          myConnection = new SqlConnection(this.LoginInfo.ConnectionString);
          myConnection.Open();
          Trans = myConnection.BeginTransaction();
          fModifier.SaveHandledFKResponseMessages_V3(ref myConnection, ref Trans, RequestIDs);
          Trans.Commit();
        }
        return SeClaimMessages;
      }
      catch (Exception ex)
      {
        // Trans is null if opening the connection failed, so only a transaction that was started
        // is rolled back.
        if (Trans != null)
          Trans.Rollback();
        throw ex;
      }
      finally
      {
        if (myConnection != null)
          myConnection.Close();
      }

    }

    /// <summary>
    /// Sends a TestConnectivity request and returns its request ID. Guid.Empty is returned if the
    /// input fails VerifyData_V3. The clinic and dentist values for that check are fixed here, so
    /// only the organization number and user ID come from the caller. A null service reply also
    /// gives an all-zero Guid, which the caller cannot tell apart from failed validation.
    /// </summary>
    public virtual Guid TandenTestConnectivity_V3(string strUserSSN, int businessID, string organizationNo)
    {
      DataSet ds = new DataSet();
      ReceiptType response;
      if (!this.VerifyData_V3(organizationNo, strUserSSN, "33399699", "193801033907"))
      {
        return Guid.Empty;
      }
      try
      {
        RequestType rt = new RequestType();
        TandenService ts = new TandenService(this.UrlEndpoint, WSDefaultTimeout);
        ts.ClientCertificates.Add(this.GetTandenCertificate_V3(businessID));

        rt.requestid = System.Guid.NewGuid().ToString();
        rt.productname = _productname;
        rt.versionnumber = this._productVersion;
        // Hyphens and spaces are removed from the organization number. For example, "556 123-4567"
        // becomes "5561234567". Only hyphens are removed from the user ID.
        rt.organizationnumber = organizationNo.Replace("-", "");
        rt.organizationnumber = rt.organizationnumber.Replace(" ", "");
        rt.vendorname = _vendorname;
        rt.userid = strUserSSN.Replace("-", "");
        // The interface name sent is the enum member's name as text.
        rt.shsinvokedinterface = RequestTypeShsinvokedinterface.TestConnectivity.ToString();


        response = ts.FKTVTestConnectivity(rt);
        if (response != null)
        {
          return new Guid(response.requestid);
        }
        else
        {
          return new Guid();
        }
      }
      catch (Exception ex)
      {
        OPUS.General.OpusException oe = null;
        // Exceptions are sorted by exact type, so a subclass of WebException or SoapException goes
        // to the general branch. Network and SOAP errors become OpusException with type
        // ServerGeneral. A SOAP fault uses the text of its detail element as the message. An
        // OpusException is rethrown as it is.
        if (ex.GetType() == typeof(System.Net.WebException))
        {
          oe = new OPUS.General.OpusException("An error occured while trying to access the network", OPUS.General.OpusExceptionType.ServerGeneral, ex as WebException);
        }
        else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
        {
          System.Web.Services.Protocols.SoapException se = ex as System.Web.Services.Protocols.SoapException;
          oe = new OPUS.General.OpusException(se.Detail.InnerText, OPUS.General.OpusExceptionType.ServerGeneral, se);
        }
        else if (ex.GetType() == typeof(OPUS.General.OpusException))
        {
          oe = ex as OPUS.General.OpusException;
        }
        else
        {
          oe = new OPUS.General.OpusException(ex.Message, OPUS.General.OpusExceptionType.ServerGeneral, ex);
        }
        throw oe;
      }
    }

    /// <summary>
    /// Sends a TestRoundTrip request for a clinic and returns the request ID once the service
    /// accepts it. The dentist ID is only used for validation and is not put in the request. Unlike
    /// the connectivity test, a null reply or an error reply throws instead of returning an empty
    /// Guid.
    /// </summary>
    public virtual Guid TandenTestRoundTrip_V3(string strUserSSN, int businessID, string organizationNo, string clinicID, string dentistID)
    {
      DataSet ds = new DataSet();
      OPUS.General.OpusException oe = null;
      ResponseType response = null;
      if (!this.VerifyData_V3(organizationNo, strUserSSN, clinicID, dentistID))
      {
        return Guid.Empty;
      }
      try
      {
        TestRoundTripRequestType trrt = new TestRoundTripRequestType();
        TandenService ts = new TandenService(this.UrlEndpoint, WSDefaultTimeout);

        ts.ClientCertificates.Add(this.GetTandenCertificate_V3(businessID));

        trrt.requestid = System.Guid.NewGuid().ToString();
        trrt.productname = _productname;
        trrt.versionnumber = this._productVersion;
        trrt.organizationnumber = organizationNo.Replace("-", "");
        trrt.organizationnumber = trrt.organizationnumber.Replace(" ", "");
        trrt.clinicid = clinicID;
        trrt.vendorname = _vendorname;
        trrt.userid = strUserSSN.Replace("-", "");
        trrt.shsinvokedinterface = RequestTypeShsinvokedinterface.TestRoundTrip.ToString();


        // Only exceptions from building and sending the request are converted by the catch below.
        // The reply checks after it run outside the try.
        response = ts.FKTVTestRoundTrip(trrt);
      }
      catch (Exception ex)
      {
        OPUS.General.OpusException oe2 = null;
        if (ex.GetType() == typeof(System.Net.WebException))
        {
          oe2 = new OPUS.General.OpusException("An error occured while trying to access the network", OPUS.General.OpusExceptionType.ServerGeneral, ex as WebException);
        }
        else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
        {
          System.Web.Services.Protocols.SoapException se = ex as System.Web.Services.Protocols.SoapException;
          oe2 = new OPUS.General.OpusException(se.Detail.InnerText, OPUS.General.OpusExceptionType.ServerGeneral, se);
        }
        else if (ex.GetType() == typeof(OPUS.General.OpusException))
        {
          oe2 = ex as OPUS.General.OpusException;
        }
        else
        {
          oe2 = new OPUS.General.OpusException(ex.Message, OPUS.General.OpusExceptionType.ServerGeneral, ex);
        }
        throw oe2;
      }
      // A null reply becomes a WebService OpusException. An ErrorResponseType reply is turned into
      // an exception by GetOpusException_V3. Any other reply type is accepted.
      if (response == null)
      {
        oe = new OPUS.General.OpusException("The webservice returned null-value!",
          OPUS.General.OpusExceptionType.WebService);
      }
      else if (response.GetType() == typeof(ErrorResponseType))
      {
        oe = this.GetOpusException_V3(response as ErrorResponseType, true);
      }
      if (oe != null)
      {
        throw oe;
      }
      // The returned ID is the one the service echoes back. It is parsed here, so a malformed
      // value throws.
      return new Guid(response.requestid);
    }
  }
}
