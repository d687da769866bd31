// A competing copy of GetPatientIdentity_V3(ref ItemChoiceType1) in TandenFacade.V3.PatientIdentity.cs (the one built,
// which hands on to the ItemChoiceType overload).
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
        private string GetPatientIdentity_V3(int patientActorID, ref ItemChoiceType1 identityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {

            try
            {
                Regex rxSSN = new Regex("^[0-9]+[-]?[0-9]+$");
                identityType = ItemChoiceType1.foreignidentitynumber;
                if (country == "" || country == "SE")
                {
                    if (Functions.IsSwedishSSNValid(displayedPersonalNo) && rxSSN.IsMatch(displayedPersonalNo))//Utifall det är ogiltigt ska alltid eu certifikatet vara förstahandsvalet
                    {
                        identityType = ItemChoiceType1.socialsecuritynumber;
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
                return "";
            }
        }

    }
}
