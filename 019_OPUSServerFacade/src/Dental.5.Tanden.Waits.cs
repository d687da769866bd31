// Members of Dental moved unchanged out of Dental.5.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.DataAccess.Dental;
using OPUS.Main;
using System.Linq;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Dental.TandenV5;
using System.Diagnostics;
using System.Data.SqlClient;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
        public DataSet TandenValidateAndSaveClaimRequest_V5(string strUserSSN, int businessID, string organizationNumber, DataSet dsToValidate,
                string country, string displayedPersonalNo, string euCertificate, string passportNo,
                int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID,
                string recordTextPatient, string recordTextTVR, int userID,
                decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenValidateAndSaveClaimRequest_V5(strUserSSN,businessID,organizationNumber, dsToValidate,
                country, displayedPersonalNo, euCertificate, passportNo,
                employeeLicenseID, businessLicenseID, customerID, customerTVRID,
                recordTextPatient, recordTextTVR, userID,
                claimAmount, claimMode, atbAmount, preassessment);
        }

		/// <summary>
		/// The Obsolete attribute comes before the XML doc comment here. The compiler still
		/// attaches the attribute to the method, but the summary below may not be picked up as its
		/// documentation.
		/// </summary>
		[Obsolete ("Not used. Will be Removed.")]
        /// <summary>
        ///Checks PatientActors 
        ///* If they doesn't have a seFkPatientID will a check be done in DentalBonusMHA. 
        ///* If they have a seFkPatientID are a check done if the check date has expired
        ///tell means the check dates setting in AppSettings.
        /// </summary>
        /// <param name="actors">Patient actors</param>
        /// <param name="businessID">Company n. Salt BusinessID</param>
        /// <param name="userSSN">User SSN</param>
        /// <param name="orgNo">Org n (for clinicID)</param>
        /// <param name="alwaysCheck">Check regardless of the check date</param>
        public virtual void TandenCheckPatients_V5(List<int> actors, int businessID, string userSSN, string orgNo, bool alwaysCheck)
        {
            // Kept callable despite being marked obsolete. It forwards alwaysCheck unchanged.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.CheckPatients_V5(actors, businessID, userSSN, orgNo, alwaysCheck);
        }

        public void TandenStatisticalVisitRequest_V5(string strUserSSN, int businessID, string organizationNo,
          string clinicID, string country, string displayedPersonalNo,
          string euCertificate, string passportNo, DataRowView row,
          DataSet dataset)
        {

            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.TandenStatisticalVisitRequest_V5(strUserSSN, businessID, organizationNo, clinicID,
                                            country, displayedPersonalNo, euCertificate, passportNo, row,
                                            dataset);

        }
    }
}
