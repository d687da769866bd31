// Moved here unchanged from Dental.8.cs: the members that pass or call Försäkringskassan "Tanden" web-service
// types (the generated proxy classes of OPUS.DataAccess.Dental.TandenV2..V8 and the FK schema types are not in the
// first commit), and the members that call 022 TandenFacade/TandenFetcher/SjukraFacade members which stand only in
// 022 pieces left out for those types (or, a few, nowhere); left out of the build until those stand.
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


    /// <summary>
    /// Every method in this region builds a fresh data-layer object per call and copies this
    /// instance's LoginInfo onto it before the call, so each request runs under the caller's login.
    /// Reusing one data-layer object across calls would carry one caller's login into another's
    /// request.
    /// </summary>
    public DataSet GetSeFKATBByActorID_V7(int actorID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetSeFKATBByActorID_V7(actorID);
    }

    public DataSet GetSeFKPatientByActors_V7(DataSet ds, string PatientTableName, string patientPK)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetSeFKPatientByActors_V7(ds, PatientTableName, patientPK);
    }

    public DataSet GetClaimMessageByClinicID_V7(string clinicID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetClaimMessageByClinicID_V7(clinicID);
    }

    public DataSet GetClaimMessageInfoByClinicID_V7(string clinicID, int fkActorID, bool includeTreated)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetClaimMessageInfoByClinicID_V7(clinicID, fkActorID, includeTreated);
    }

    public DataSet GetSubscriptionInfoByClinicID_V7(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetSubscriptionInfoByClinicID_V7(clinicID, fkActorID, includeTreated, includeInactiveContracts);
    }


    public int GetFaktIDByFKResponseMessageID_V7(int SeFKResponseMessageID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetFaktIDByFKResponseMessageID_V7(SeFKResponseMessageID);
    }

    public DataSet GetClaimInvoiceInfoByID_V7(int fkActorID, List<string> claims)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetClaimInvoiceInfoByID_V7(fkActorID, claims);
    }

    public DataSet GetDentalConractInfoByID_V7(int fkActorID, List<string> ID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetDentalConractInfoByID_V7(fkActorID, ID);
    }


    public DataSet GetClaimMessageByID_V7(int id)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetClaimMessageByID_V7(id);
    }

    public DataSet GetClaimMessageByRecordID_V7(List<int> recordID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetClaimMessageByRecordID_V7(recordID);
    }

    public DataSet GetNewClaimMessageByRecordID_V7(List<int> recordID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetNewClaimMessageByRecordID_V7(recordID);
    }

    public int CountPreviousClaims_V7(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.CountPreviousClaims_V7(ClinicID, PatientID, date, onlyNonSubmitted);
    }




    public DataSet GetDentalExaminationById_V7(int ExaminationID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetDentalExaminationById_V7(ExaminationID);
    }

    public DataSet GetSeDentalCareContractByID_V7(int ID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetSeDentalCareContractByID_V7(ID);
    }

    public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V7(int seDentalCareContractId, Guid messageGuid)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetSeDentalCareContractByIdAndMessageRequestId_V7(seDentalCareContractId, messageGuid);
    }


    public DataSet GetDentalCareContractByPatientID_V7(int patientID, DentalCareContractCreationType type)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      return f.GetDentalCareContractByPatientID_V7(patientID, type);
    }









    public void UpdateAfterChangedEndDateOfDentalCareContract_V7(int actorID, int seDentalCareContractId, DateTime endDate)
    {      
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      f.UpdateAfterChangedEndDateOfDentalCareContract_V7(actorID, seDentalCareContractId, endDate);      
    }
























    }
}
