// Members of Dental moved unchanged out of Dental.4.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Data;
using System.Xml.Serialization;
using System.Collections.Generic;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Dental;
using OPUS.Main;
using Rallavik.BusinessLogic;
using System.Data.SqlClient;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
        /// <summary>
        /// dsToValidate is by ref, so the caller's variable may point to a different DataSet
        /// afterwards. Re-read it after the call and do not keep the old reference.
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type TandenValidateClaimRequest_V5(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenValidateClaimRequest_V5(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }

        /// <summary>
        /// override34 is passed through unchanged to the facade.
        /// </summary>
        public DataSet TandenCheckPatient_V5(string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override34)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenCheckPatient_V5(strUserSSN, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override34);
        }

        /// <summary>
        /// This is the only virtual method here, so a subclass can change how a batch of patients
        /// is checked. The column-name arguments tell the facade which columns of the table to read
        /// for each patient.
        /// </summary>
        public virtual DataSet TandenCheckPatients_V5(string strUserSSN, int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenCheckPatients_V5(strUserSSN, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }
    }
}
