/*
 * Turns a patient's country, personal number, EU certificate and passport number into the identity
 * string and identity kind sent to the dental registry, and fetches stored registry data for a
 * patient. The ItemChoiceType overload makes the decision. Every other overload calls it and
 * converts the kind it chose into one generated enum type. TandenCheckPatients_V3 uses the
 * ItemChoiceType1 form for each row of a table before running the single-patient check. The two
 * _V6 methods hand the actor ID to a new TandenFetcher that shares this facade's LoginInfo, and
 * nothing is kept between calls.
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
        /// <summary>
        /// The overloads below each map the general identity choice onto one generated enum type.
        /// Anything other than foreign becomes socialsecuritynumber, so the typed value always
        /// agrees with the general one.
        /// </summary>
        private string GetPatientIdentity_V3(int patientActorID, ref OPUS.DataAccess.Dental.TandenV3.ItemChoiceType1 identityType1, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV3.ItemChoiceType identityType = new OPUS.DataAccess.Dental.TandenV3.ItemChoiceType();
            // All identity rules sit in the ItemChoiceType overload; this one only translates the
            // kind that overload chose into ItemChoiceType1 after the call returns.
            string patientIdentity = GetPatientIdentity_V3(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

            if (identityType == OPUS.DataAccess.Dental.TandenV3.ItemChoiceType.foreignidentitynumber)
            {
                identityType1 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType1.foreignidentitynumber;
            }
            else
            {
                identityType1 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType1.socialsecuritynumber;
            }
            return patientIdentity;
        }

        /// <summary>
        /// The Obsolete attribute makes the compiler warn at any call site, but the body still
        /// behaves like the other overloads.
        /// </summary>
        [Obsolete("Används inte i V3")]
        private string GetPatientIdentity_V3(int patientActorID, ref OPUS.DataAccess.Dental.TandenV3.ItemChoiceType2 identityType2, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV3.ItemChoiceType identityType = new OPUS.DataAccess.Dental.TandenV3.ItemChoiceType();
            string patientIdentity = GetPatientIdentity_V3(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

            if (identityType == OPUS.DataAccess.Dental.TandenV3.ItemChoiceType.foreignidentitynumber)
            {
                identityType2 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType2.foreignidentitynumber;
            }
            else
            {
                identityType2 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType2.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V3(int patientActorID, ref OPUS.DataAccess.Dental.TandenV3.ItemChoiceType3 identityType3, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV3.ItemChoiceType identityType = new OPUS.DataAccess.Dental.TandenV3.ItemChoiceType();
            string patientIdentity = GetPatientIdentity_V3(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

            if (identityType == OPUS.DataAccess.Dental.TandenV3.ItemChoiceType.foreignidentitynumber)
            {
                identityType3 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType3.foreignidentitynumber;
            }
            else
            {
                identityType3 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType3.socialsecuritynumber;
            }
            return patientIdentity;
        }

        [Obsolete("Används inte i V3")]
        private string GetPatientIdentity_V3(int patientActorID, ref OPUS.DataAccess.Dental.TandenV3.ItemChoiceType4 identityType4, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV3.ItemChoiceType identityType = new OPUS.DataAccess.Dental.TandenV3.ItemChoiceType();
            string patientIdentity = GetPatientIdentity_V3(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

            if (identityType == OPUS.DataAccess.Dental.TandenV3.ItemChoiceType.foreignidentitynumber)
            {
                identityType4 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType4.foreignidentitynumber;
            }
            else
            {
                identityType4 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType4.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V3(int patientActorID, ref OPUS.DataAccess.Dental.TandenV3.ItemChoiceType5 identityType5, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV3.ItemChoiceType identityType = new OPUS.DataAccess.Dental.TandenV3.ItemChoiceType();
            string patientIdentity = GetPatientIdentity_V3(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

            if (identityType == OPUS.DataAccess.Dental.TandenV3.ItemChoiceType.foreignidentitynumber)
            {
                identityType5 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType5.foreignidentitynumber;
            }
            else
            {
                identityType5 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType5.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V3(int patientActorID, ref OPUS.DataAccess.Dental.TandenV3.ItemChoiceType6 identityType6, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV3.ItemChoiceType identityType = new OPUS.DataAccess.Dental.TandenV3.ItemChoiceType();
            string patientIdentity = GetPatientIdentity_V3(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

            if (identityType == OPUS.DataAccess.Dental.TandenV3.ItemChoiceType.foreignidentitynumber)
            {
                identityType6 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType6.foreignidentitynumber;
            }
            else
            {
                identityType6 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType6.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V3(int patientActorID, ref OPUS.DataAccess.Dental.TandenV3.ItemChoiceType8 identityType8, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV3.ItemChoiceType identityType = new OPUS.DataAccess.Dental.TandenV3.ItemChoiceType();
            string patientIdentity = GetPatientIdentity_V3(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

            if (identityType == OPUS.DataAccess.Dental.TandenV3.ItemChoiceType.foreignidentitynumber)
            {
                identityType8 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType8.foreignidentitynumber;
            }
            else
            {
                identityType8 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType8.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V3(int patientActorID, ref OPUS.DataAccess.Dental.TandenV3.ItemChoiceType9 identityType9, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV3.ItemChoiceType identityType = new OPUS.DataAccess.Dental.TandenV3.ItemChoiceType();
            string patientIdentity = GetPatientIdentity_V3(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

            if (identityType == OPUS.DataAccess.Dental.TandenV3.ItemChoiceType.foreignidentitynumber)
            {
                identityType9 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType9.foreignidentitynumber;
            }
            else
            {
                identityType9 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType9.socialsecuritynumber;
            }
            return patientIdentity;
        }

        /// <summary>
        /// Decides what identity to report for a patient. It is a Swedish personal number only when
        /// the country is empty or "SE", the number passes IsSwedishSSNValid and it matches the
        /// digit pattern. Otherwise it is a foreign identity: the EU certificate number if present,
        /// else the passport number, which may be empty.
        /// </summary>
        private string GetPatientIdentity_V3(int patientActorID, ref OPUS.DataAccess.Dental.TandenV3.ItemChoiceType identityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Everything that can throw, including the Length reads and the validator call, is
            // inside this try.
            try
            {

               // Digits with at most one hyphen between them. Example: "123456-7890" matches and
               // is sent as "1234567890"; "123456 7890" or "12-34-56" do not match.
               System.Text.RegularExpressions.Regex reg = new Regex("^[0-9]+[-]?[0-9]+$"); 

                // Foreign is set first, so every path that does not return a Swedish number,
                // including the catch, reports a foreign identity.
                identityType = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType.foreignidentitynumber;
                // The comparison is exact and case-sensitive, so "se" or a null country takes the
                // foreign branch while an empty country counts as Swedish. Example: country "NO"
                // with a valid personal number still reports the EU certificate or passport.
                if (country == "" || country == "SE")
                {
                    // Both checks must pass. A number that IsSwedishSSNValid accepts but that
                    // holds spaces or two hyphens still falls through to the certificate or
                    // passport.
                    if (OPUS.General.Functions.IsSwedishSSNValid(displayedPersonalNo) && reg.IsMatch(displayedPersonalNo))
                    {
                        identityType = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType.socialsecuritynumber;
                        // Only the hyphen is removed. The agency receives the digits exactly as
                        // entered, with no century added or dropped.
                        return displayedPersonalNo.Replace("-", "");
                    }
                    else if (euCertificate.Length > 0)
                    {
                        // The certificate is returned exactly as stored, with no hyphens or spaces
                        // removed.
                        return euCertificate;
                    }
                    else
                    {
                        // Example: country "SE", an invalid personal number, no certificate and
                        // passport "AB123" give "AB123" as a foreign identity; an empty passport
                        // gives an empty identity of the foreign kind.
                        return passportNo;
                    }
                }
                else
                {
                    // A null euCertificate throws on Length here or in the Swedish branch, so the
                    // catch returns an empty string with the kind left as foreign.
                    if (euCertificate.Length > 0)
                    {
                        return euCertificate;
                    }
                    else
                    {
                        return passportNo;
                    }

                }
            }
            catch
            {
                // Any exception yields an empty identity rather than failing the caller.
                // identityType keeps whatever value it had reached by then.
                return "";
            }
        }


        /// <summary>
        /// Checks every row of the named table one patient at a time and merges the results into
        /// one dataset. A row that throws anywhere, from reading its columns to the registry call,
        /// is skipped without notice, so the result can miss patients.
        /// </summary>
        public virtual DataSet TandenCheckPatients_V3(string strUserSSN, int businessID, string orgNo,
                                                System.Data.DataSet ds, string tableName,
                                                string columnNamePatientActorID, string columnNameCountry,
                                                string columnNameDisplayedPersonalNo, string columnNameEuCertificate,
                                                string columnNamePassportNo)
        {
            DataSet dataSFk = new DataSet();
            // A null ds or a missing table throws here, outside the per-row try, and reaches the
            // caller.
            foreach (DataRow dr in ds.Tables[tableName].Rows)
            {
                try
                {
                    int patientActorID;
                    string country;
                    string displayedPersonalNo;
                    string euCertificate;
                    string passportNo;

                    // This is a direct cast, so the actor ID column must hold an int. A DBNull or
                    // another numeric type throws, and that row is skipped.
                    patientActorID = (int)dr[columnNamePatientActorID];
                    // DBNull columns become empty strings through ToString, so a row with no
                    // country is checked as Swedish and an absent certificate falls back to the
                    // passport.
                    country = dr[columnNameCountry].ToString();
                    displayedPersonalNo = dr[columnNameDisplayedPersonalNo].ToString();
                    euCertificate = dr[columnNameEuCertificate].ToString();
                    passportNo = dr[columnNamePassportNo].ToString();

                    // This starting value is always overwritten by GetPatientIdentity_V3.
                    OPUS.DataAccess.Dental.TandenV3.ItemChoiceType1 patientIdentity1 = OPUS.DataAccess.Dental.TandenV3.ItemChoiceType1.socialsecuritynumber;;
                    string patientIdentity = GetPatientIdentity_V3(patientActorID, ref patientIdentity1, country, displayedPersonalNo, euCertificate, passportNo);
                    // override24 is false, so a patient checked within the last 24 hours gets
                    // stored data rather than a new registry call.
                    DataSet dataSet = TandenCheckPatient_V3(strUserSSN, businessID, patientActorID, patientIdentity, patientIdentity1, orgNo, false);
                    // Merge adds each row's tables and rows into the accumulating dataset.
                    dataSFk.Merge(dataSet);

                }
                catch (Exception)
                {
                }
            }
            
            // Rows that failed add nothing, so an empty source table or all-failing rows give an
            // empty dataset.
            return dataSFk;
        }

        /// <summary>
        /// Forwards to the fetcher's GetSeFKPatientByActorID_V3, passing this facade's LoginInfo so
        /// the fetcher works under the same login.
        /// </summary>
        public DataSet GetSeFKPatientByActorID_V6(int actorID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetSeFKPatientByActorID_V3(actorID);
            }
            catch (Exception ex)
            {
                // Any exception is swallowed and null is returned, so callers must check for null
                // before using the result.
                return null;
            }
        }

        /// <summary>
        /// Forwards to GetSeDentalCareContractByActorID_V3 on a new fetcher with the same
        /// LoginInfo; as above, any exception gives null.
        /// </summary>
        public DataSet GetSeDentalCareContractByActorID_V6(int actorID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetSeDentalCareContractByActorID_V3(actorID);
            }
            catch (Exception ex)
            {
                return null;
            }
        }
    }
}
