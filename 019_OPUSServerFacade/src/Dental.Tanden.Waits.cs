// Members of Dental moved unchanged out of Dental.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.Server.Facade
{
  public partial class Dental : Base, IDisposable
    {
    public DataSet ProcessDentalCareContractResponses_V2(int businessID, string clinicID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.ProcessDentalCareContractResponses_V2(businessID, clinicID);
    }

    public DataSet ProcessClaimResponses_V2(int businessID, string clinicID, Guid requestID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.ProcessClaimResponses_V2(businessID, clinicID, requestID);
    }

    /// <summary>
    /// The ProcessClaimResponses_V2 overloads differ only by requestID, which narrows processing to
    /// a single request.
    /// </summary>
    public DataSet ProcessClaimResponses_V2(int businessID, string clinicID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.ProcessClaimResponses_V2(businessID, clinicID);
    }

    public DataSet TandenGetSubmitClaimResponse_V2(int businessID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetSubmitClaimResponse_V2(businessID);
    }
    }
}
