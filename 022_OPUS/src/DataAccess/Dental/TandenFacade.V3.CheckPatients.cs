/*
 * Turns error responses from the dental web service into OpusException objects, and resolves each
 * patient's identity before a patient check. It also wraps two TandenFetcher lookups that return
 * null on any failure. The V3 batch check reads patient rows from GetPatientFKSubmitInfo, then
 * calls GetPatientIdentity_V3 and TandenCheckPatient_V3 for each row. The V1-typed path does the
 * same with GetPatientIdentity and CheckPatient, and merges every patient's result into one
 * DataSet. The identity type is passed by ref and overwritten by the resolver, so callers reset it
 * to socialsecuritynumber before each patient.
 */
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
using SeFakAPI_v1 = OPUS.DataAccess.Dental.TandenV1;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Returnerar ett felobjekt med de fel som skickades från Försäkringskassans web service
        /// </summary>
        /// <param name="errorResponse"></param>
        /// <returns>OPUS.General.OpusException</returns>
        public OpusException GetOpusException_V3(ErrorResponseType errorResponse, bool createErrorMessage)
        {
            // Starts with an empty message, so a response whose error array is null still returns
            // a non-null exception with no error rows.
            OpusException exception = new OpusException("");
            DataRow errorRow = null;
            string errorMessage = "";
            if (errorResponse.error != null)
            {
                // Skapa felmeddelanden som visas i ett exception
                if (createErrorMessage)
                {
                    // Messages are joined only when createErrorMessage is true, each followed by a
                    // newline, so errors "A" and "B" give "A\nB\n". When the flag is false the
                    // message stays empty but the table below still gets every error.
                    for (int i = 0; i < errorResponse.error.Length; i++)
                    {
                        errorMessage += errorResponse.error[i].errortext + "\n";
                    }
                }
                exception = new OpusException(errorMessage);
                
                // Skapa feltabell med alla fel som finns i affärsmeddelandet
                for (int i = 0; i < errorResponse.error.Length; i++)
                {
                    // One row per service error, written to the ErrorCode, Errortext and
                    // ErrorDetail columns, which ErrorTable must therefore define.
                    errorRow = exception.ErrorTable.NewRow();
                    errorRow["ErrorCode"] = errorResponse.error[i].errorcode;            
                    errorRow["Errortext"] = errorResponse.error[i].errortext; 
                    errorRow["ErrorDetail"] = errorResponse.error[i].errordetails;
                    exception.ErrorTable.Rows.Add(errorRow);
                }
            }
            return exception;
        }



        public virtual void CheckPatients_V3(List<int> actors, int businessID, string userSSN, string orgNo)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            // The returned set must hold a "Patient" table with ActorID, Country,
            // DisplayedPersonalNo, EuCertificateNo and PassportNo columns, because each one is
            // read by name below.
            DataSet dsPatients = fetcher.GetPatientFKSubmitInfo(actors);
            ItemChoiceType1 identityType;
            string identity;
            foreach (DataRow rowPat in dsPatients.Tables["Patient"].Rows)
            {
                // Reset for every patient, because GetPatientIdentity_V3 changes it by ref and the
                // previous patient's type would otherwise carry over.
                identityType = ItemChoiceType1.socialsecuritynumber;
                // ActorID is parsed from its string form, so a non-numeric value throws
                // FormatException and stops the loop after the earlier patients have already been
                // checked.
                identity = this.GetPatientIdentity_V3(int.Parse(rowPat["ActorID"].ToString()),ref  identityType, rowPat["Country"].ToString(), rowPat["DisplayedPersonalNo"].ToString(), rowPat["EuCertificateNo"].ToString(), rowPat["PassportNo"].ToString());
                TandenCheckPatient_V3(userSSN, businessID, int.Parse(rowPat["ActorID"].ToString()),identity, identityType, orgNo, false);
            }
        }



        /// <summary>
        /// Return the FKPatientInfo for a patient
        /// </summary>
        /// <param name="actorID"></param>
        /// <returns>DataSet</returns>
        public virtual DataSet GetSeFKPatientByActorID_V3(int actorID)
        {
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.GetSeFKPatientByActorID_V3(actorID);
            }
            catch (System.Exception)
            {
                // Any failure, including in the fetcher, becomes null, so callers must test the
                // result for null instead of catching.
                return null;
            }
        }

        /// <summary>
        /// Return the dental care contracts for a patient
        /// </summary>
        /// <param name="actorID"></param>
        /// <returns>DataSet</returns>
        public virtual DataSet GetSeDentalCareContractByActorID_V3(int actorID)
        {
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.GetSeDentalCareContractByActorID_V3(actorID);
            }
            catch (System.Exception)
            {
                // Same contract as the patient lookup above: errors are swallowed and null is
                // returned.
                return null;
            }
        }

        /// <summary>
        /// Return a connid string witha  ssn fitted in
        /// </summary>
        private string GetPatientIdentity(int patientActorID, ref SeFakAPI_v1.ItemChoiceType identityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {

            try
            {
                // Accepts digits with at most one hyphen between them, so "123456-7890" matches
                // while "1234 567890" and "-123" do not.
                Regex rxSSN = new Regex("^[0-9]+[-]?[0-9]+$");
                // Set before any test, so every path except a valid Swedish number, including the
                // catch below, leaves the type as foreignidentitynumber.
                identityType = SeFakAPI_v1.ItemChoiceType.foreignidentitynumber;
                // An empty country is treated the same as "SE".
                if (country == "" || country == "SE")
                {
                    if (Functions.IsSwedishSSNValid(displayedPersonalNo) && rxSSN.IsMatch(displayedPersonalNo))//Utifall det är ogiltigt ska alltid eu certifikatet vara förstahandsvalet
                    {
                        identityType = SeFakAPI_v1.ItemChoiceType.socialsecuritynumber;
                        // Both the Swedish validity check and the regex must pass. The hyphen is
                        // removed, so "123456-7890" is sent as "1234567890".
                        return displayedPersonalNo.Replace("-", "");
                    }
                    else
                    {
                        // The EU certificate wins when it is non-empty; otherwise the passport
                        // number is returned, even if it is empty too.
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
                // Any exception yields an empty identity; a null euCertificate, for instance,
                // throws at Length and ends here.
                return "";
            }
        }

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
                // This is a direct cast, so the column must hold boxed ints; DBNull or a long
                // value throws InvalidCastException and aborts the whole batch.
                patientActorID = (int)row[columnNamePatientActorID];
                country = row[columnNameCountry].ToString();
                displayedPersonalNo = row[columnNameDisplayedPersonalNo].ToString();
                euCetrificate = row[columnNameEuCertificate].ToString();
                passportNumber = row[columnNamePassportNo].ToString();
                identityType = SeFakAPI_v1.ItemChoiceType.socialsecuritynumber;

                // Get callingPersonID based on Country and displayedPersonalNo

                identity = GetPatientIdentity(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);
                tmpDs = CheckPatient(strUserSSN, businessID, patientActorID, identity, identityType, orgNo, false);
                // Merge folds each patient's returned tables into resultDs, so tables with the
                // same name accumulate rows across patients.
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
            // Resolves the identity and delegates to the other CheckPatient overload. Note that
            // orgNo moves to after the identity in that overload's argument order.
            SeFakAPI_v1.ItemChoiceType identityType = SeFakAPI_v1.ItemChoiceType.socialsecuritynumber;
            string identity = GetPatientIdentity(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);
            return CheckPatient(strUserSSN, businessID, patientActorID, identity, identityType, orgNo, override24);
        }

    }
}
