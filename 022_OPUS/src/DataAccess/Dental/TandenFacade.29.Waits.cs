// Members moved unchanged out of TandenFacade.29.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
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
        rt.organizationnumber = organizationNo.Replace("-", "");
        rt.organizationnumber = rt.organizationnumber.Replace(" ", "");
        rt.vendorname = _vendorname;
        rt.userid = strUserSSN.Replace("-", "");
        rt.shsinvokedinterface = RequestTypeShsinvokedinterface.TestConnectivity.ToString();


        response = ts.FKTVTestConnectivity(rt);
        if (response != null)
        {
          return new Guid(response.requestid);
        }
        else
        {
          // new Guid() equals Guid.Empty, so callers cannot tell a null reply from a failed
          // VerifyData_V3.
          return new Guid();
        }
      }
      catch (Exception ex)
      {
        OPUS.General.OpusException oe = null;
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
    /// Sends a test round trip and returns the request id the service echoes back. It returns
    /// Guid.Empty without calling the service when VerifyData_V3 fails.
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
        // Dashes and then spaces are removed, so "556-123 456" becomes "556123456".
        trrt.organizationnumber = organizationNo.Replace("-", "");
        trrt.organizationnumber = trrt.organizationnumber.Replace(" ", "");
        trrt.clinicid = clinicID;
        trrt.vendorname = _vendorname;
        // Only dashes are removed from the user id, so spaces pass through.
        trrt.userid = strUserSSN.Replace("-", "");
        trrt.shsinvokedinterface = RequestTypeShsinvokedinterface.TestRoundTrip.ToString();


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
      // A null reply and an ErrorResponseType reply are both turned into an OpusException instead
      // of returning a Guid.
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
      return new Guid(response.requestid);
    }

    }
}
