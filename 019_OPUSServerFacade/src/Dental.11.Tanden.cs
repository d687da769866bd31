// Moved here unchanged from Dental.11.cs: the members that pass or call Försäkringskassan "Tanden" web-service
// types (the generated proxy classes of OPUS.DataAccess.Dental.TandenV2..V8 and the FK schema types are not in the
// first commit), and the members that call 022 TandenFacade/TandenFetcher/SjukraFacade members which stand only in
// 022 pieces left out for those types (or, a few, nowhere); left out of the build until those stand.
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.DataAccess.Main;
using OPUS.Main;

namespace OPUS.Server.Facade
{
    public partial class Dental:Base
    {

        public DataSet TandenReverseAndSaveClaimRequest(
            string strUserSSN, int businessID, string organizationNumber,
            DataSet dsToReverse,
            ref System.Data.SqlClient.SqlConnection sqlCon, ref System.Data.SqlClient.SqlTransaction trans)
        {

            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // The reversal runs on the caller's connection and transaction, both passed by ref.
            // Commit and rollback stay with the caller.
            return tandenFacade.TandenReverseAndSaveClaimRequest(strUserSSN, businessID,
                organizationNumber, dsToReverse, ref sqlCon, ref trans);

        }

        public int GetFaktIDByFKResponseMessageID(int SeFKResponseMessageID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetFaktIDByFKResponseMessageID(SeFKResponseMessageID);
        }

        /// <summary>
        /// Gets invoice info with the invoice's services
        /// </summary>
        /// <param name="fkActorID">The patient.</param>
        /// <param name="claims">The invoice ids.</param>
        /// <returns></returns>
        public DataSet GetClaimInvoiceInfoByID(int fkActorID, List<string> claims)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetClaimInvoiceInfoByID(fkActorID, claims);
        }

        public int GetSeClaimMessageIdByClaimID(string claimID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeClaimMessageIdByClaimID(claimID);
        }

        /// <summary>
        /// Selects all SeClaimMessage messages by patient actorId 
        /// </summary>
        /// <param name="actorID"></param>
        /// <param name="submittedFrom"></param>
        /// <param name="submittedTo"></param>        
        /// <param name="claimTypes"></param>
        /// <param name="includeCorrections"></param>        
        /// <returns></returns>
        public DataSet GetSeClaimMessageByPatient(int actorID, DateTime submittedFrom, DateTime submittedTo, List<Int16> claimTypes, bool includeCorrections)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // The date range, claim types and corrections flag are passed to the data layer
            // unchanged.
            return tandenFacade.GetSeClaimMessageByPatient(actorID, submittedFrom, submittedTo, claimTypes, includeCorrections);
        }

        public DataSet GetDentalConractInfoByID(int fkActorID, List<string> ID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetDentalConractInfoByID(fkActorID, ID);

        }

        public DataSet GetSeClaimMessageOwnerInfo(string claimID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeClaimMessageOwnerInfo(claimID);

        }















































        public DataSet TandenSaveDentalCareContract(DataSet dsToSave)
        {

            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.TandenSaveDentalCareContract(dsToSave);

        }




















        public DataSet GetClaimMessageByClinicID(string clinicID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetClaimMessageByClinicID(clinicID);

        }

        public DataSet GetClaimMessageInfoByClinicID(string clinicID, int fkActorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetClaimMessageInfoByClinicID(clinicID, fkActorID);

        }

        public DataSet GetSubscriptionInfoByClinicID(string clinicID, int fkActorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSubscriptionInfoByClinicID(clinicID, fkActorID);
        }



        public DataSet GetClaimMessageByID(int id)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetClaimMessageByID(id);
        }

        public DataSet GetClaimMessageByRecordID(List<int> recordID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetClaimMessageByRecordID(recordID);
        }

        public DataSet GetNewClaimMessageByRecordID(List<int> recordID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetNewClaimMessageByRecordID(recordID);
        }

        public int CountPreviousClaims(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // onlyNonSubmitted is passed through unchanged. Which claims it includes is decided by
            // the data layer.
            return tandenFacade.CountPreviousClaims(ClinicID, PatientID, date, onlyNonSubmitted);
        }

        public DataSet UpdateSePreDefDentalContract(DataSet updatedDataSet)
        {

            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.UpdateSePreDefDentalContract(updatedDataSet);

        }

        public DataSet GetExtendedSeFKInfoByActorID(int actorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetExtendedSeFKInfoByActorID(actorID);

        }

        public DataSet GetSeFKPatientByActorID(int actorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeFKPatientByActorID(actorID);

        }

        public DataSet GetSeFKPatientByActors(DataSet ds, string PatientTableName, string    patientPK)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeFKPatientByActors(ds, PatientTableName, patientPK);
        }

        public DataSet GetSeFKResponseMessageByID(int messageID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeFKResponseMessageByID(messageID);

        }

        public DataSet GetSeDentalCareContractByActorID(int actorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeDentalCareContractByActorID(actorID);

        }

        public DataSet GetSeFKATBByActorID(int actorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeFKATBByActorID(actorID);

        }
    }
}
