// Moved here unchanged from Tanden.V7.cs: the members that pass or call Försäkringskassan "Tanden" web-service
// types (the generated proxy classes of OPUS.DataAccess.Dental.TandenV2..V8 and the FK schema types are not in the
// first commit), directly or through TandenFacade/TandenFetcher members that stand only in pieces left out for
// those types; left out of the build until those types stand.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.Text.RegularExpressions;
using System.Security.Cryptography.X509Certificates;
using System.Net;
using System.Web.Services.Protocols;
using OPUS.Data.Dental;
using DSSeTVR2008 = OPUS.BusinessLogic.Migrated.OPUS.Data.Dental.DSSeTVR2008;
using OPUS.Main;
using OPUS.General;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.Data;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// The service proxy declares a separate choice enum per request type. This overload and
        /// the ones below map the two possible outcomes of the core resolver onto that enum; any
        /// result other than foreignidentitynumber becomes socialsecuritynumber.
        /// </summary>
        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType1 identityType1,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType1 = ItemChoiceType1.foreignidentitynumber;
            }
            else
            {
                identityType1 = ItemChoiceType1.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType3 identityType3,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType3 = ItemChoiceType3.foreignidentitynumber;
            }
            else
            {
                identityType3 = ItemChoiceType3.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType4 identityType4,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType4 = ItemChoiceType4.foreignidentitynumber;
            }
            else
            {
                identityType4 = ItemChoiceType4.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType5 identityType5,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType5 = ItemChoiceType5.foreignidentitynumber;
            }
            else
            {
                identityType5 = ItemChoiceType5.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType6 identityType6,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType6 = ItemChoiceType6.foreignidentitynumber;
            }
            else
            {
                identityType6 = ItemChoiceType6.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType7 identityType7,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType7 = ItemChoiceType7.foreignidentitynumber;
            }
            else
            {
                identityType7 = ItemChoiceType7.socialsecuritynumber;
            }
            return patientIdentity;
        }

        /// <summary>
        /// Core identity resolver; the typed overloads above all delegate here. identityType is
        /// always overwritten and ends as either socialsecuritynumber or foreignidentitynumber.
        /// </summary>
        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType identityType, 
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Hämta patientens identitet för specificering i CheckPatient.
            // Om patienten har ett utländsk personnr används EU-nr, alternativt passnr.
            try
            {
                // Both checks must pass for a Swedish identity number. The pattern accepts only
                // digits with at most one inner hyphen, so a number stored with dots or slashes
                // fails here even if the SSN check passes, and it is sent as a foreign identity
                // instead.
                Regex rgx = new Regex("^[0-9]+[-]?[0-9]+$"); // since personalNo can sometimes contain 323.232/23 create a bad validation
                identityType = ItemChoiceType.foreignidentitynumber;

                // An empty country counts as Swedish. Any other country skips the SSN check
                // entirely and always yields a foreign identity.
                if (country == "" || country == "SE")
                {
                    if (Functions.IsSwedishSSNValid(displayedPersonalNo) && rgx.IsMatch(displayedPersonalNo))
                    {
                        identityType = ItemChoiceType.socialsecuritynumber;
                        // The hyphen is stripped before sending. For example, "121212-1212"
                        // becomes "1212121212".
                        return displayedPersonalNo.Replace("-", "");
                    }
                    else
                    {
                        // The EU certificate number takes precedence over the passport number. If
                        // both are empty, an empty string is returned with identityType still
                        // foreignidentitynumber.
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
                else
                {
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
                // Any exception, for example a null euCertificate, gives an empty identity.
                // identityType keeps whatever was assigned before the failure, normally
                // foreignidentitynumber.
                return "";
            }
        }




        /// <summary>
        /// Registers a patient with the service and returns a ReceiptResponse table. The identity
        /// is always sent in the foreign identity field, whichever type the resolver chose.
        /// </summary>
        public DataSet TandenRegisterPatient_V7(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // NY - 20161018
            if (!VerifyData_V7(orgNo, strUserSSN, "33399699", "190001010000"))
            {
                // When verification fails, the result is an untyped empty DataSet without a
                // ReceiptResponse table.
                return new DataSet();
            }

            DataSet ResultSet = new DataSet();
            OpusException OpusException = null;

            ReceiptType ReceiptResponse = null;
            ResponseType ResponseEntity = null;

            try
            {
                ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
                string patientIdentity = GetPatientIdentity_V7(actorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                TandenService QueryService = new TandenService(UrlEndpoint, WSDefaultTimeout);
                QueryService.ClientCertificates.Add(GetTandenCertificate_V7(businessID));
                RegisterPatientRequestType RequestType = new RegisterPatientRequestType();

                #region **** ResultSetStructure ****
                // Struktur receiptresponse
                ResultSet.Tables.Add(new DataTable("ReceiptResponse"));
                ResultSet.Tables["ReceiptResponse"].Columns.Add("RequestID", typeof(Guid));
                ResultSet.Tables["ReceiptResponse"].Columns.Add("OrganizationNumber", typeof(string));
                #endregion

                #region **** SetRequestTypeProperties ****
                RequestType.requestid = Guid.NewGuid().ToString();
                RequestType.surname = surname;
                RequestType.name = name;
                RequestType.birthdate = birthdate;
                RequestType.country = country;
                RequestType.foreignidentitynumber = patientIdentity;
                RequestType.organizationnumber = orgNo.Replace("-", "");
                RequestType.organizationnumber = RequestType.organizationnumber.Replace(" ", "");
                RequestType.shsinvokedinterface = RequestTypeShsinvokedinterface.RegisterPatient.ToString();
                RequestType.userid = strUserSSN.Replace("-", "");
                RequestType.vendorname = _vendorname;
                RequestType.productname = _productname;
                RequestType.versionnumber = _productVersion;
                #endregion

                // A null response makes the type check below throw, and that exception is wrapped
                // by GetOpusException_V7 in the catch.
                ResponseEntity = QueryService.FKTVRegisterPatient(RequestType);

                #region **** CheckResponseForErrors ****
                if (ResponseEntity.GetType() == typeof(ErrorResponseType))
                {
                    OpusException = GetOpusException_V7((ErrorResponseType)ResponseEntity, true);
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Every failure in the call phase, including certificate errors, goes through
                // GetOpusException_V7.
                throw GetOpusException_V7(ex);
            }
            if (OpusException != null)
            {
                throw OpusException;
            }

            try
            {
                #region **** StoreReceiptInResultSet ****
                // Only a receipt adds a row; any other non-error response returns the table with
                // no rows.
                if (ResponseEntity.GetType() == typeof(ReceiptType))
                {
                    ReceiptResponse = (ReceiptType)ResponseEntity;
                    DataRow row = ResultSet.Tables["ReceiptResponse"].NewRow();
                    // The receipt's requestid must be a valid GUID string, otherwise the Guid
                    // constructor throws FormatException.
                    row["RequestID"] = new Guid(ReceiptResponse.requestid);
                    row["OrganizationNumber"] = ReceiptResponse.organizationnumber;
                    ResultSet.Tables["ReceiptResponse"].Rows.Add(row);
                }
                #endregion
                return ResultSet;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
