/*
 * Runs the V6 patient check for a batch of actors. One fetch loads the stored identity data for
 * all of them, then each returned patient row is turned into an identity and checked on its own.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Web.Services.Description;
using System.Xml;
using System.Xml.Serialization;
using OPUS.Crypto;
using OPUS.General;
using OPUS.Main;
using System.Security.Policy;
using System.Security.Cryptography.X509Certificates;
using System.Text.RegularExpressions;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        public void CheckPatients_V6(List<int> actors, int businessID, string clinicID, string userSSN, string orgNo, bool alwaysCheck)
        {

            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = LoginInfo;
            // The result must contain a table named Patient; its rows, not the actors list, decide
            // which patients are checked.
            DataSet dsFkPatient = tandenFetcher.GetPatientFKSubmitInfo(actors);

            DataTable dtPatient = dsFkPatient.Tables["Patient"];
            foreach (DataRow oneRow in dtPatient.Rows)
            {
                int patientActorID = int.Parse(oneRow["ActorID"].ToString());
                string country = oneRow["Country"].ToString();
                string displayedPersonalNo = oneRow["DisplayedPersonalNo"].ToString();
                string euCertificate = oneRow["EuCertificateNo"].ToString();
                string passportNo = oneRow["PassportNo"].ToString();

                OPUS.DataAccess.Dental.TandenV6.ItemChoiceType1 patientIdentity1 = OPUS.DataAccess.Dental.TandenV6.ItemChoiceType1.socialsecuritynumber;
                // patientIdentity1 is passed by ref, so the socialsecuritynumber default above is
                // only a starting value that the identity lookup may replace.
                string patientIdentity = GetPatientIdentity_V6(patientActorID, ref patientIdentity1, country, displayedPersonalNo, euCertificate, passportNo);
                // Nothing is caught here, so a failure for one patient stops the loop for the
                // rest.
                TandenCheckPatient_V6(userSSN, businessID, clinicID, patientActorID, patientIdentity, patientIdentity1, orgNo, alwaysCheck);
            }
        }

    }
}
