/*
 * Forwards dental server requests to lower-level helpers. Each public method builds a fresh
 * TandenFacade, or a TandenFetcher in the billing region, hands it this object's LoginInfo, calls
 * the helper's method of the same name with the same arguments and returns its result unchanged.
 * No state is kept here between calls apart from the LoginInfo inherited from Base, so the helper
 * receives whatever LoginInfo holds at the moment of each call.
 */
using System;
using System.Collections.Generic;

using System.Data;
using System.Data.SqlClient;


using OPUS.DataAccess.Dental;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic;

using OPUS.Main;

namespace OPUS.Server.Facade
{
  public partial class Dental : Base, IDisposable
  {
    /// <summary>
    /// The wrappers create the facade in a using block; it holds nothing but LoginInfo, so there is
    /// nothing to release.
    /// </summary>
    public void Dispose()
    {
    }

    #region Update with procedures



    #endregion

    #region Delete with procedures





    #endregion
        
    #region TANDEN
    /// <summary>
    /// The ref arguments are passed straight through, so values the helper writes into
    /// certExpireDate and certificateInfo reach the caller, and its bool result is returned as is.
    /// </summary>
    public bool TandenGetCertificateInfo_V2(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
    {
      TandenFacade tf = new TandenFacade();
      // Set before the call so the new helper acts under this facade's login; a new helper is made
      // per call, so nothing carries over from an earlier request.
      tf.LoginInfo = this.LoginInfo;
      return tf.GetCertificateInfo_V2(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
    }

    #region CHECK_PATIENT
    #endregion

    #region VALIDATE_CLAIM
    #endregion

    #region DENTALCARE_CONTRACT
    #endregion

    #region DENTALCARE_NOTIFICATION
    #endregion

    #region SAVE



    #endregion

    #region GENERIC2

    #endregion

    #region PREPARE
    #endregion

    #region RESPONSE


    #endregion





    #endregion


    #region FillDataSet
    public DataSet GetSeFKResponseMessageByID_V2(int messageID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetSeFKResponseMessageByID_V2(messageID);
    }
    /// <summary>
    /// Together with the two methods after it, this is a lookup by actor ID: the same actorID is
    /// handed on and only the helper method called differs.
    /// </summary>
    public DataSet GetSeFKPatientByActorID_V2(int actorID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetSeFKPatientByActorID_V2(actorID);
    }
    public DataSet GetSeDentalCareContractByActorID_V2(int actorID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetSeDentalCareContractByActorID_V2(actorID);
    }
    public DataSet GetSeFKATBByActorID_V2(int actorID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetSeFKATBByActorID_V2(actorID);
    }
    /// <summary>
    /// The caller's DataSet and the names of its patient table and key column go through unchanged;
    /// what is read from or added to ds is left to TandenFacade.
    /// </summary>
    public DataSet GetSeFKPatientByActors_V2(DataSet ds, string PatientTableName, string patientPK)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetSeFKPatientByActors_V2(ds, PatientTableName, patientPK);
    }
    /// <summary>
    /// The int comes straight from TandenFacade; nothing here checks it or maps a missing match to
    /// another value.
    /// </summary>
    public int GetFaktIDByFKResponseMessageID_V2(int SeFKResponseMessageID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetFaktIDByFKResponseMessageID_V2(SeFKResponseMessageID);
    }
    /// <summary>
    /// The claims list is forwarded as given, so an empty or null list is handled only by the
    /// helper.
    /// </summary>
    public DataSet GetClaimInvoiceInfoByID_V2(int fkActorID, List<string> claims)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetClaimInvoiceInfoByID_V2(fkActorID,claims);
    }
    public DataSet GetDentalConractInfoByID_V2(int fkActorID, List<string> ID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetDentalConractInfoByID_V2(fkActorID, ID);
    }
    #endregion
    #region GetClaimInfo




    #endregion

    #region Process Transactions
    #endregion
    #region GetDetailData

    /// <summary>
    /// Looks up a contract by its own ID, while GetSeDentalCareContractByActorID_V2 looks contracts
    /// up by actor.
    /// </summary>
    public DataSet GetSeDentalCareContractByID_V2(int ID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetSeDentalCareContractByID_V2(ID);
    }
    #endregion
    #region GetPreDefDentalContract
    #endregion



    #region BILLING STAGE I

    /// <summary>
    /// Fetches a Claim info active or not
    /// </summary>
    /// <param name="SeClaimMessageID"> The id of a Claim</param>
    public DataSet GetClaimInfoByID_V2(int SeClaimMessageID, int fkActorID)
    {
      // From here on the helper is a TandenFetcher rather than a TandenFacade, still given the
      // same LoginInfo.
      TandenFetcher tf = new TandenFetcher();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetClaimInfoByID_V2(SeClaimMessageID, fkActorID);
    }

    /// <summary>
    /// Fetches a Claim info active or not
    /// </summary>
    /// <param name="SeClaimMessageID"> The id of a Claim</param>
    public DataSet GetInvoicedClaimInfoByID_V2(int SeClaimMessageID, int fkActorID)
    {
      TandenFetcher tf = new TandenFetcher();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetInvoicedClaimInfoByID_V2(SeClaimMessageID, fkActorID);
    }


    /// <summary>
    /// Fetches the latest treatment date for a Claim
    /// </summary>
    public DateTime GetLastTreatmentDate(int SeClaimMessageID)
    {
      // The DateTime is returned exactly as the fetcher produces it, so a claim without treatments
      // gets whatever value the fetcher returns for that case.
      TandenFetcher tf = new TandenFetcher();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetLastTreatmentDate(SeClaimMessageID);
    }
    #endregion
  }
}
