/*
 * Server-side entry points for dental claim, certificate and statistical-visit data. Each method
 * creates a fresh data-access object from OPUS.DataAccess.Dental, most copy this instance's
 * LoginInfo onto it, and the result is returned unchanged. Nothing is kept between calls apart
 * from the inherited LoginInfo.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Remoting;
using System.Data;
using System.Data.SqlClient;
using OPUS.Main;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.Server.Facade
{
  public partial class Dental : Base
  {
    #region TANDENGETAPI V7 













    public DataSet GetClaimInfoByID_V7(int SeClaimMessageID, int fkActorID)
    {
      DataAccess.Dental.TandenFetcher df = new OPUS.DataAccess.Dental.TandenFetcher();
      df.LoginInfo = this.LoginInfo;
      // The V7 entry point forwards to the fetcher's V3 query, so callers get that query's DataSet
      // as-is.
      return df.GetClaimInfoByID_V3(SeClaimMessageID, fkActorID);          
    }

    public DateTime GetLastTreatmentDate_V7(int SeClaimMessageID)
    {
      DataAccess.Dental.TandenFetcher df = new OPUS.DataAccess.Dental.TandenFetcher();
      df.LoginInfo = this.LoginInfo;
      return df.GetLastTreatmentDate(SeClaimMessageID);          
    }









    public DataSet GetStatisticalVisits_V7(string clinicID)
    {
      DataAccess.Dental.StatisticalFetcher f = new OPUS.DataAccess.Dental.StatisticalFetcher();
      f.LoginInfo = this.LoginInfo;
      return f.GetStatisticalVisits(clinicID);
    }

    public DataSet GetStatisticalVisitsToSubmit_V7(int seStatisticalVisit_ID)
    {
      DataAccess.Dental.StatisticalFetcher f = new OPUS.DataAccess.Dental.StatisticalFetcher();
      f.LoginInfo = this.LoginInfo;
      return f.GetStatisticalVisitsToSubmit(seStatisticalVisit_ID);
    }

    /// <summary>
    /// Takes no argument, so which submitted visits get marked is decided entirely inside
    /// StatisticalModifier.
    /// </summary>
    public void SetSubmittedStatisticalVisitAsDeleted_V7()
    {
      DataAccess.Dental.StatisticalModifier m = new OPUS.DataAccess.Dental.StatisticalModifier();
      m.SetSubmittedStatisticalVisitAsDeleted();
    }

    public void DeleteStatisticalVisitTreatmentByRecordID_V7(int recordID)
    {
      DataAccess.Dental.StatisticalModifier m = new OPUS.DataAccess.Dental.StatisticalModifier();
      // Treatment rows for the record are deleted first and the visit row after, both with the
      // same recordID. Neither call is wrapped in a transaction here.
      m.DeleteStatisticalVisitTreatmentsByRecordID(recordID);
      m.DeleteStatisticalVisitByRecordID(recordID);
    }

    public X509Certificate2 GetTandenCertificate_V7(int businessID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = LoginInfo;
      return df.GetTandenCertificate_V7(businessID);
    }

    public DataSet GetFK32005ByClaimID_V7(string contractID, int fkActorID)
    {
      // This is the only method here that catches exceptions. Any failure goes to HandleError, and
      // the caller receives null instead of an exception.
      try
      {
        DataAccess.Dental.RecordFetcher rf = new OPUS.DataAccess.Dental.RecordFetcher();
        rf.LoginInfo = LoginInfo;
        return rf.GetFK32005ByClaimID_V3(contractID, fkActorID);          
      }
      catch (Exception exp)
      {
        HandleError(exp);
        return null;
      }      
    }



    public Boolean CheckHasBeenPreAssessment_V7(string ids)
    {
      DataAccess.Dental.RecordFetcher rf = new OPUS.DataAccess.Dental.RecordFetcher();
      rf.LoginInfo = this.LoginInfo;
      // The ids string is passed through unparsed, so its format must match what the fetcher
      // expects.
      return rf.CheckHasBeenPreAssessment(ids);
    }

    #endregion TANDENGETAPI

    #region TANDENGETAPI V8

























    #endregion TANDENGETAPI

  }
}
