/*
 * Turns SOAP faults from the remote service into OpusException objects, checks that the
 * identifiers a request needs are present, and wraps a set of database lookups.
 * GetOpusException_V2 and GetFirstErrorMessageCode_V2 both find the FK.TV.ErrorResponse element in
 * the fault detail and walk its error children. The first builds a table of every error; the
 * second returns only the first code. Each lookup method creates a fresh TandenFetcher or
 * CertificateFetcher carrying this facade's LoginInfo, forwards the call, and turns any exception
 * into a sentinel result instead of rethrowing. Apart from static lock objects, no state is kept
 * between calls.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Dental;
using OPUS.General;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {




        /// <summary>
        /// Builds an exception typed WebService/FKTVR2008 whose ErrorTable gets one row per error
        /// element. A fault with no detail, or with no FK.TV.ErrorResponse element, still returns
        /// the exception, just with an empty table.
        /// </summary>
        public OpusException GetOpusException_V2(System.Web.Services.Protocols.SoapException errorResponse, bool createErrorMessage)
        {
            OpusException ex = new OpusException(errorResponse.Message,errorResponse);
            ex.ExceptionType = OpusExceptionType.WebService;
            ex.ExceptionSubType = OpusExceptionSubType.FKTVR2008;
            DataRow row = null;
            XmlNode response = null;

            // The loop has no break, so if several detail children carry that name the last one is
            // used.
            for (int i = 0; errorResponse.Detail != null && i < errorResponse.Detail.ChildNodes.Count; i++)
            {
                if (errorResponse.Detail.ChildNodes[i].Name == "FK.TV.ErrorResponse")
                {
                    response = errorResponse.Detail.ChildNodes[i];
                }
            }
            if (response != null)
            {
                for (int i = 0; i < response.ChildNodes.Count; i++)
                {
                    if (response.ChildNodes[i].Name == "error")
                    {
                        // Assumes ErrorTable already has ErrorCode, ErrorText and ErrorDetail
                        // columns. A sub-element that is absent or has no child node leaves its
                        // column unset in the row.
                        row = ex.ErrorTable.NewRow();
                        for (int j = 0; j < response.ChildNodes[i].ChildNodes.Count; j++)
                        {
                            if (response.ChildNodes[i].ChildNodes[j].Name == "error-code" && response.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                // FirstChild.Value reads the text node, so
                                // <error-code>123</error-code> yields "123".
                                row["ErrorCode"] = response.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                            if (response.ChildNodes[i].ChildNodes[j].Name == "error-text" && response.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                row["ErrorText"] = response.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                            if (response.ChildNodes[i].ChildNodes[j].Name == "error-details" && response.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                row["ErrorDetail"] = response.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                        }
                        // The row is added even when none of the three sub-elements was found.
                        ex.ErrorTable.Rows.Add(row);
                    }
                }
            }
            return ex;
        }
        /// <summary>
        /// Checks the four identifiers in order and throws an OpusException of type Tanden naming
        /// the first blank one. Otherwise it returns true, so it never returns false.
        /// Whitespace-only values count as blank, and a null argument fails in Trim with a
        /// NullReferenceException instead.
        /// </summary>
        private bool VerifyData_V2(string orgNr, string userID, string clinicID, string dentistID)
        {
            string badInput = "Ett fel har inträffat som gör att ingen information kan skickas till Försäkringskassan!\n";

            if (orgNr.Trim() == "")
            {
                throw new OpusException(badInput + "(Organisationsnummer måste anges i företagets registerkort)",
                                        OpusExceptionType.Tanden);
            }
            if (userID.Trim() == "")
            {
                throw new OpusException(badInput + "(Opusanvändare saknar personnummer)", OpusExceptionType.Tanden);
            }
            if (clinicID.Trim() == "")
            {
                throw new OpusException(badInput + "(Klinik ID måste anges för aktiv klinik)",
                                        OpusExceptionType.Tanden);
            }
            if (dentistID.Trim() == "")
            {
                throw new OpusException(badInput + "(Personnummer för aktiv behandlare måste anges)",
                                        OpusExceptionType.Tanden);
            }
            return true;
        }
        /// <summary>
        /// Returns the first error code found across the error elements, or 0 when there is none.
        /// For example, "1234" gives 1234, while a non-integer code such as "E12" gives 0 and ends
        /// the search rather than moving on to later errors.
        /// </summary>
        private int GetFirstErrorMessageCode_V2(System.Web.Services.Protocols.SoapException errorResponse)
        {

            XmlNode response = null;
            for (int i = 0; errorResponse.Detail != null && i < errorResponse.Detail.ChildNodes.Count; i++)
            {
                if (errorResponse.Detail.ChildNodes[i].Name == "FK.TV.ErrorResponse")
                {
                    response = errorResponse.Detail.ChildNodes[i];
                }
            }
            if (response != null)
            {
                for (int i = 0; i < response.ChildNodes.Count; i++)
                {
                    if (response.ChildNodes[i].Name == "error")
                    {
                        for (int j = 0; j < response.ChildNodes[i].ChildNodes.Count; j++)
                        {
                            if (response.ChildNodes[i].ChildNodes[j].Name == "error-code" && response.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                // Value is null when the first child is an element rather than
                                // text, for example a nested tag, and that case also gives 0.
                                if (response.ChildNodes[i].ChildNodes[j].FirstChild.Value == null)
                                {
                                    return 0;
                                }
                                if (Functions.IsInteger(response.ChildNodes[i].ChildNodes[j].FirstChild.Value))
                                {
                                    return Int32.Parse(response.ChildNodes[i].ChildNodes[j].FirstChild.Value);
                                }
                                return 0;
                            }
                        }

                    }
                }
            }
            return 0;
        }
        /// <summary>
        /// Each lookup below makes a new TandenFetcher per call, copying this facade's LoginInfo,
        /// and swallows any exception. A null result can therefore mean either a failure or a null
        /// returned by the fetcher itself.
        /// </summary>
        public virtual DataSet GetSeFKResponseMessageByID_V2(int messageID)
        {
            try
            {
                TandenFetcher tw = new TandenFetcher { LoginInfo = this.LoginInfo };

                return tw.GetSeFKResponseMessageByID_V2(messageID);
            }
            catch (Exception)
            {
                return null;
            }
        }


        public virtual DataSet GetSeFKPatientByActorID_V2(int actorID)
        {
            try
            {
                var tw = new TandenFetcher { LoginInfo = LoginInfo };

                return tw.GetSeFKPatientByActorID_V2(actorID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetSeDentalCareContractByActorID_V2(int actorID)
        {
            try
            {
                var tw = new TandenFetcher { LoginInfo = LoginInfo };

                return tw.GetSeDentalCareContractByActorID_V2(actorID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetSeFKATBByActorID_V2(int actorID)
        {
            try
            {
                var tw = new TandenFetcher { LoginInfo = LoginInfo };

                return tw.GetSeFKATBByActorID_V2(actorID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetSeFKPatientByActors_V2(DataSet ds, string PatientTableName, string patientPK)
        {
            try
            {
                var tw = new TandenFetcher { LoginInfo = LoginInfo };

                return tw.GetSeFKPatientByActors_V2(ds, PatientTableName, patientPK);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet CheckTVRRecord_V2(int seClaimMessageID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.CheckTVRRecord_V2(seClaimMessageID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetSeDentalCareContractByID_V2(int ID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.GetSeDentalCareContractByID_V2(ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetSeDentalCareContractByBusiness_V2(int businessID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.GetSeDentalCareContractByBusiness_V2(businessID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Static, so one lock object is shared by every TandenFacade instance in the process.
        /// </summary>
        private static readonly object LockerV7 = new object();

        /// <summary>
        /// Like the other lookups it returns null on failure, so a caller that reads a table from
        /// the result must test for null first.
        /// </summary>
        public virtual DataSet CheckUniqueBusinessClinicID_V2(string clinicID, int businessID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.CheckUniqueBusinessClinicID_V2(clinicID, businessID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetDentalConractInfoByID_V2(int fkActorID, List<string> ID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.GetDentalConractInfoByID_V2(fkActorID, ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetClaimInvoiceInfoByID_V2(int fkActorID, List<string> claims)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.GetClaimInvoiceInfoByID_V2(fkActorID, claims);
            }
            catch (Exception)
            {
                return null;
            }
        }

        private static readonly object LockerV8 = new object();

        /// <summary>
        /// Because the result is an int, failure is signalled with -1 instead of null.
        /// </summary>
        public int GetFaktIDByFKResponseMessageID_V2(int SeFKResponseMessageID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};
                return tw.GetFaktIDByFKResponseMessageID_V2(SeFKResponseMessageID);
            }
            catch (Exception)
            {
                return -1;
            }
        }

        /// <summary>
        /// Unlike the other lookups, failure gives a new DataSet with no tables rather than null. A
        /// null check therefore cannot tell an error from an empty result.
        /// </summary>
        public DataSet GetDentalCareContractBypatientID_V2(int patientID, OPUS.Main.DentalCareContractCreationType type)
        {
            try
            {
                return new TandenFetcher {LoginInfo = LoginInfo}.GetSeDentalCareContractByPatientID_V2(patientID, type);
            }
            catch (Exception)
            {
                return new DataSet();
            }
        }
        /// <summary>
        /// Uses CertificateFetcher rather than TandenFetcher but keeps the same rule: any failure
        /// returns null.
        /// </summary>
        public DataSet GetCertificateList()
        {
            try
            {
                return new CertificateFetcher { LoginInfo = LoginInfo }.GetCertificateList();
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Like LockerV7, these static objects are shared across all instances rather than created
        /// per facade.
        /// </summary>
        private static readonly object _locker_V3 = new object();
        private static readonly object _locker_V4 = new object();
        private static readonly object LockerV5 = new object();
        private static readonly object LockerV6 = new object();
    }
}
