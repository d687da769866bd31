// Moved here unchanged from DentalWebService.4.asmx.cs: the members that pass Försäkringskassan "Tanden" web-service types (the
// generated proxy classes of OPUS.DataAccess.Dental.TandenV2..V8 and the FK schema types are not in the first
// commit), or call Dental facade members that do so or wait for them (019 Dental.N.Tanden.cs pieces); left out
// of the build until those types stand.
using System;
using System.Data;
using System.Collections.Generic;
using System.Web;
using System.Web.Services;
using OPUS.Server.Facade;
using OPUS.DataAccess.Dental;
using OPUS.Global;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {

        public DataSet TandenReverseAndSaveClaimRequest(int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenReverseAndSaveClaimRequest(personalIdentityNumber, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
        }




        public DataSet GetSubscriptionInfoByClinicID(string clinicID, int fkActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSubscriptionInfoByClinicID(clinicID, fkActorID);
        }        

        public DataSet GetClaimMessageInfoByClinicID(string clinicID, int fkActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetClaimMessageInfoByClinicID(clinicID, fkActorID);
        }

        public DataSet GetClaimMessageByClinicID(string clinicID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetClaimMessageByClinicID(clinicID);
        }




















        public DataSet TandenSaveDentalCareContract(DataSet dsToSave)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenSaveDentalCareContract(dsToSave);
        }







        public DataSet UpdateSePreDefDentalContract(DataSet updatedDataSet)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.UpdateSePreDefDentalContract(updatedDataSet);
        }

        public DataSet GetExtendedSeFKInfoByActorID(int actorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetExtendedSeFKInfoByActorID(actorID);
        }

        public DataSet GetSeFKPatientByActorID(int actorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeFKPatientByActorID(actorID);
        }

        public DataSet GetSeFKPatientByActors(DataSet ds, string PatientTableName, string patientPK)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeFKPatientByActors(ds, PatientTableName, patientPK);
        }

        public DataSet GetSeFKResponseMessageByID(int messageID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeFKResponseMessageByID(messageID);
        }

        public DataSet GetSeDentalCareContractByActorID(int actorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeDentalCareContractByActorID(actorID);
        }

        public DataSet GetSeFKATBByActorID(int actorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeFKATBByActorID(actorID);
        }
    }
}
