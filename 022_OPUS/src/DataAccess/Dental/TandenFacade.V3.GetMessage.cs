// FK's answer fetch of V3 (TandenGetMessage_V3 without a result form); the kinds it stores are 022's FKResoponseType
// under the names it uses.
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
    /// Polls the FK GetMessage service and stores each answer as a new SeFKResponseMessage row for
    /// businessID, then returns the count of unhandled stored messages of responseType. With
    /// requestID set, it asks for the answer to that one request and stops after storing it. With
    /// Guid.Empty it keeps fetching until the service reports an empty queue.
    /// </summary>
    public virtual int TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNo, string clinicID, FKResoponseType responseType, Guid requestID)
    {
      DataSet ds = new DataSet();
      try
      {
        GetMessageRequestType gmrt = new GetMessageRequestType();
        TandenService ts = new TandenService(this.UrlEndpoint, WSCriticalTimeout);
        TandenFetcher fFetcher = new TandenFetcher();
        TandenModifier fModifier = new TandenModifier();
        GetMessageResponseType response = null;
        DataRow newRow = null;
        fModifier.LoginInfo = this.LoginInfo;
        fFetcher.LoginInfo = this.LoginInfo;
        // The certificate is attached once here, and every FKTVGetMessage call in the loop goes
        // through this same service object, so each call carries it.
        ts.ClientCertificates.Add(this.GetTandenCertificate_V3(businessID));

        // A fresh request GUID identifies this poll. It is set only once, so every call in the
        // loop sends the same one.
        gmrt.requestid = System.Guid.NewGuid().ToString();
        gmrt.productname = _productname;
        gmrt.versionnumber = this._productVersion;
        // Dashes and spaces are stripped from the organization number, spaces from the clinic ID
        // and dashes from the user ID, so "12-34 56" becomes "123456".
        gmrt.organizationnumber = organizationNo.Replace("-", "");
        gmrt.organizationnumber = gmrt.organizationnumber.Replace(" ", "");
        gmrt.clinicid = clinicID.Replace(" ", "");
        gmrt.vendorname = _vendorname;
        gmrt.userid = strUserSSN.Replace("-", "");
        gmrt.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage.ToString();

        // A non-empty requestID is sent as messagerequestid to ask for the answer to that request.
        // Guid.Empty leaves the field null.
        if (requestID != Guid.Empty)
        {
          gmrt.messagerequestid = requestID.ToString();
        }
        else
        {
          gmrt.messagerequestid = null;
        }
        // Only the schema of this DataSet is used. Clone copies its tables, columns and
        // constraints but no rows, so each new answer goes into an empty SeFKResponseMessage
        // table.
        DataSet dsFromFK = fFetcher.GetUnhandeledMessagesByBusinessID_V3(-1, FKResoponseType.None);
        DataSet dsFromFKClone = dsFromFK.Clone();
		
        MemoryStream messageMemStream = null;
        // The loop ends when response stays non-null. That happens when the service reports an
        // empty queue, when the reply's requestid equals Guid.Empty's string, or after one stored
        // answer when requestID was given. Only the unfiltered poll resets response to null and
        // fetches again.
        while (response == null)
        {
          response = ts.FKTVGetMessage(gmrt);
          if (!(response.Item.GetType() == typeof(QueueEmptyResponseType))
            && response.requestid != Guid.Empty.ToString())
          {
            if (response.Item.GetType() == typeof(ErrorResponseType))
            {
              XmlSerializer mySerializer = new XmlSerializer(typeof(ErrorResponseType));
            }
            else
            {
              XmlSerializer mySerializer = new XmlSerializer(typeof(GetMessageResponseType));
            }
            newRow = dsFromFKClone.Tables["SeFKResponseMessage"].NewRow();
            messageMemStream = new MemoryStream();

            BinaryFormatter preSerializationWriter = new BinaryFormatter();
            // The whole response object, not just Item, is binary-serialized, and its bytes go
            // into the XMLMessage column.
            preSerializationWriter.Serialize(messageMemStream, response);

            // The row key is the answered request's GUID when Item carries one, and a random GUID
            // otherwise so the key is always filled. new Guid throws FormatException if
            // Item.requestid is not GUID text.
            if (response.Item.requestid != Guid.Empty.ToString())
            {
              newRow["SeFKResponseMessageGUID"] = new Guid(response.Item.requestid);
            }
            else
            {
              newRow["SeFKResponseMessageGUID"] = Guid.NewGuid();
            }
            newRow["XMLMessage"] = messageMemStream.ToArray();
            messageMemStream.Close();

            // Item's exact runtime type picks the stored kind. The checks are separate ifs on
            // distinct types, so at most one assigns ResponseType, and an unlisted type leaves
            // that column unassigned.
            if (response.Item.GetType() == typeof(ClaimResponseType) || response.Item.GetType() == typeof(SubmitClaimResponse3Type)
                                      || response.Item.GetType() == typeof(SubmitClaimResponse2Type))
            {
              newRow["ResponseType"] = (short)FKResoponseType.Claim;
            }
            if (response.Item.GetType() == typeof(PreAssessmentClaimResponse3Type) || response.Item.GetType() == typeof(PreAssessmentClaimResponse2Type))
            {
              newRow["ResponseType"] = (short)FKResoponseType.PreAssessmentClaim;
            }
            if (response.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponseType) || response.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse3Type))
            {
              newRow["ResponseType"] = (short)FKResoponseType.SubscriptionCareNotificationResponse;
            }
            if (response.Item.GetType() == typeof(PaymentSpecificationResponse2Type))
            {
              newRow["ResponseType"] = (short)FKResoponseType.PaymentSpecification;
            }
            if (response.Item.GetType() == typeof(ErrorMessageType))
            {
              newRow["ResponseType"] = (short)FKResoponseType.ErrorResponse;
            }
            if (response.Item.GetType() == typeof(TestRoundTripResponseType))
            {
              newRow["ResponseType"] = (short)FKResoponseType.TestRoundTrip;
            }
            if (response.Item.GetType() == typeof(ReverseClaimResponseType))
            {
              newRow["ResponseType"] = (short)FKResoponseType.ReversalClaim;
            }
            if (response.Item.GetType() == typeof(ReverseClaimResponse2Type))
            {
              newRow["ResponseType"] = (short)FKResoponseType.ReversalClaim2;
            }
            if (response.Item.GetType() == typeof(SendAttachmentResponse2Type))
            {
              newRow["ResponseType"] = (short)FKResoponseType.SendAttachment;
            }
            if (response.Item.GetType() == typeof(PreAssessmentSTBResponse3Type))
            {
              newRow["ResponseType"] = (short)FKResoponseType.PreAssessmentStb;
            }
            newRow["Business_ID"] = businessID;
            newRow["ReceivedTime"] = DateTime.Now;
            // Each stored answer starts out unhandled and stamped with the local receive time.
            newRow["Handled"] = 0;

            dsFromFKClone.Tables["SeFKResponseMessage"].Rows.Add(newRow);

            // The row just added makes HasChanges true, so each answer is saved on its own before
            // the next call.
            if (dsFromFKClone.HasChanges())
            {
              fModifier.SaveFKResponseMessage_V3(dsFromFKClone);
            }
            if (requestID == Guid.Empty)
            {
              response = null;
              dsFromFKClone = null;
            }
            // A fresh empty clone keeps the saved row from being sent again with the next answer.
            dsFromFKClone = dsFromFK.Clone();
          }
        }
        // The result counts stored unhandled messages for responseType, not the answers fetched in
        // this call.
        return fFetcher.GetUnhandledMessagesCount_V3(responseType);
      }
      catch (Exception ex)
      {
        if (ex.GetType() == typeof(System.Net.WebException))
        {
          OPUS.General.OpusException oe2 = new OPUS.General.OpusException("An error occured while trying to access the network", OPUS.General.OpusExceptionType.ServerGeneral, ex as WebException);
        }
        else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
        {
          OPUS.General.OpusException opusException = new OPUS.General.OpusException("The data sent to FK, are not formatted correctly", OPUS.General.OpusExceptionType.ServerGeneral, ex as System.Web.Services.Protocols.SoapException);
        }
        else if (ex.GetType() == typeof(OPUS.General.OpusException))
        {
          OPUS.General.OpusException oe = (OPUS.General.OpusException)ex;
        }
        else
        {
          OPUS.General.OpusException opusException = new OPUS.General.OpusException(ex.Message, OPUS.General.OpusExceptionType.ServerGeneral, ex);
        }
        throw ex;
      }

    }

    /// <summary>
    /// This is the same fetch with responseType None, so the returned count is the one kept for
    /// None.
    /// </summary>
    public virtual int TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID)
    {
      return TandenGetMessage_V3(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, requestID);
    }

    /// <summary>
    /// This overload drains the whole queue: Guid.Empty keeps the loop polling until the service
    /// reports it empty.
    /// </summary>
    public virtual int TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNo, string clinicID)
    {
      return TandenGetMessage_V3(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, Guid.Empty);
    }
    }
}
