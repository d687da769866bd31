// Moved unchanged out of TandenFacadeV3.2.Tanden.cs: GetPatientIdentity takes the first FK API's
// SeFakAPI_v1.ItemChoiceType (that client stands nowhere), and CheckPatients/CheckPatient call it.
using System;
using System.DirectoryServices;
using System.Data;
using System.Xml;
using log4net;
using OPUS.Crypto;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.General;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography;
using System.Text.RegularExpressions;
using OPUS.Main;
using System.Linq;
using System.Web.Services.Protocols;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Return a connid string witha  ssn fitted in
        /// </summary>
        private string GetPatientIdentity(int patientActorID, ref SeFakAPI_v1.ItemChoiceType identityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {

            try
            {
                // The regex allows digits with at most one hyphen between them, for example
                // "19121212-1212". Only then is a valid Swedish number used, with the hyphen
                // removed.
                Regex rxSSN = new Regex("^[0-9]+[-]?[0-9]+$");
                // The type defaults to foreign identity and becomes socialsecuritynumber only on
                // the Swedish path. Callers must pass a variable they expect to be overwritten.
                identityType = SeFakAPI_v1.ItemChoiceType.foreignidentitynumber;
                // An empty country counts as Sweden. For other cases the EU certificate number is
                // preferred, then the passport number, which may itself be empty.
                if (country == "" || country == "SE")
                {
                    if (Functions.IsSwedishSSNValid(displayedPersonalNo) && rxSSN.IsMatch(displayedPersonalNo))//Utifall det är ogiltigt ska alltid eu certifikatet vara förstahandsvalet
                    {
                        identityType = SeFakAPI_v1.ItemChoiceType.socialsecuritynumber;
                        return displayedPersonalNo.Replace("-", "");
                    }
                    else
                    {
                        return euCertificate.Length != 0 ? euCertificate : passportNo;
                    }
                }
                else
                {
                    return euCertificate.Length != 0 ? euCertificate : passportNo;
                }

            }
            catch
            {
                // Any exception, such as a null argument, gives "". The identityType may then
                // already have been set to foreignidentitynumber.
                return "";
            }
        }

        /// <summary>
        /// Unlike CheckPatients_V3, this version takes the table and column names from the caller
        /// and returns the collected check results.
        /// </summary>
        public virtual System.Data.DataSet CheckPatients(string strUserSSN, int businessID, string orgNo, System.Data.DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            DataSet resultDs = new DataSet();
            int patientActorID;
            string country;
            string displayedPersonalNo;
            string euCetrificate;
            string passportNumber;
            SeFakAPI_v1.ItemChoiceType identityType = SeFakAPI_v1.ItemChoiceType.socialsecuritynumber;
            string identity;
            DataSet tmpDs;
            foreach (DataRow row in ds.Tables[tableName].Rows)
            {
                // This cast requires the actor column to hold a boxed int. A null or a different
                // numeric type throws.
                patientActorID = (int)row[columnNamePatientActorID];
                country = row[columnNameCountry].ToString();
                displayedPersonalNo = row[columnNameDisplayedPersonalNo].ToString();
                euCetrificate = row[columnNameEuCertificate].ToString();
                passportNumber = row[columnNamePassportNo].ToString();
                identityType = SeFakAPI_v1.ItemChoiceType.socialsecuritynumber;

                // Get callingPersonID based on Country and displayedPersonalNo

                identity = GetPatientIdentity(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);
                tmpDs = CheckPatient(strUserSSN, businessID, patientActorID, identity, identityType, orgNo, false);
                // Results from every patient are merged into one DataSet. Rows with matching
                // primary keys, if the tables have them, are overwritten by later patients.
                resultDs.Merge(tmpDs);
            }
            return resultDs;
        }

        /// <summary>
        /// Returnerar ett dataset med patientens aktuella information
        /// (callingPersonID)
        /// baserat på PatientId
        /// </summary>
        /// <param name="patientActorID"></param>
        /// <returns>Dataset</returns>
        public virtual DataSet CheckPatient(
            String strUserSSN,
            int businessID,
            string orgNo,
            int patientActorID,
            String displayedPersonalNo,
            string country,
            String euCetrificate,
            String passportNumber,
            Boolean override24)
        {
            SeFakAPI_v1.ItemChoiceType identityType = SeFakAPI_v1.ItemChoiceType.socialsecuritynumber;
            string identity = GetPatientIdentity(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);
            // The order of orgNo differs between this overload's parameters and the inner
            // CheckPatient call. This forwarding is the place to keep it right.
            return CheckPatient(strUserSSN, businessID, patientActorID, identity, identityType, orgNo, override24);
        }

    }
}
