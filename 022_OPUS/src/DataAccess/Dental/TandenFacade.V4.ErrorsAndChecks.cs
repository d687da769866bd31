// The TandenV4 error and check helpers that the TandenV4 facade pieces call.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Security.Cryptography.X509Certificates;
using System.Web.Services.Protocols;
using System.Xml;
using System.Security.Cryptography;
using System.Text.RegularExpressions;
using System.Runtime.Caching;
using OPUS.Main;
using OPUS.General;
using OPUS.Crypto;
using System.Net.Security;
using System.Data.SqlClient;
using System.Data;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Returns the first error code of an exception in the Tandvården-format.
        /// Returns 0 if no numeric error code is found.
        /// </summary>
        /// <param name="errorResponse">The TandvårdResponseError created by Tandvården</param>
        /// <returns></returns>
        private int GetFirstErrorMessageCode_V4(SoapException errorResponse)
        {
            // Uses the same lookup as GetOpusException_V4, but returns from the first error-code
            // it finds. Later errors in the same response are never looked at.
            XmlNode node = null;

            for (int i = 0; errorResponse.Detail != null && i < errorResponse.Detail.ChildNodes.Count; i++)
            {
                if (errorResponse.Detail.ChildNodes[i].Name == "FK.TV.ErrorResponse")
                {
                    node = errorResponse.Detail.ChildNodes[i];
                }
            }
            if (node != null)
            {
                for (int i = 0; i < node.ChildNodes.Count; i++)
                {
                    if (node.ChildNodes[i].Name == "error")
                    {
                        for (int j = 0; j < node.ChildNodes[i].ChildNodes.Count; j++)
                        {
                            if (node.ChildNodes[i].ChildNodes[j].Name == "error-code" && node.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                // Returns 0 when the code is missing or not an integer, so callers
                                // cannot tell "no code" from a real code of 0. For example, "E12"
                                // gives 0 and "4711" gives 4711.
                                if (node.ChildNodes[i].ChildNodes[j].FirstChild.Value == null)
                                {
                                    return 0;
                                }
                                else
                                {
                                    if (OPUS.General.Functions.IsInteger(node.ChildNodes[i].ChildNodes[j].FirstChild.Value))
                                    {
                                        return int.Parse(node.ChildNodes[i].ChildNodes[j].FirstChild.Value);
                                    }
                                    else
                                    {
                                        return 0;
                                    }
                                }
                            }
                        }
                    }
                }
            }

            return 0;
        }

        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="seClaimMessageID">SeClaimMessageId</param>
        /// <returns>Shows how many TVR message the clnic (active business licesne) has received</returns>
        public virtual DataSet CheckTVRRecord_V4(int seClaimMessageID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.CheckTVRRecord_V3(seClaimMessageID);
            }
            catch (Exception e)
            {
                return null;
            }
        }

        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="clinicID">The clinic ID that the dentalclinic should have</param>
        /// <param name="businessID">The unique (Integer) identifier for the BusinessID to be fetched.</param>
        /// <returns>Any row from the row in the SeDentalCareContract table with matching clinicID and BusinessID</returns>
        public virtual DataSet CheckUniqueBusinessClinicID_V4(string clinicID, int businessID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.CheckUniqueBusinessClinicID_V3(clinicID, businessID);
            }
            catch (Exception e)
            {
                return null;
            }
        }

        /// <summary>
        /// Returns the records in se_dentalcare_contract by patientID
        /// </summary>
        /// <param name="patientID"></param>
        /// <returns></returns>
        public DataSet GetDentalCareContractByPatientID_V4(int patientID, DentalCareContractCreationType type)
        {
            try
            {
                TandenFetcher tf = new TandenFetcher();
                tf.LoginInfo = this.LoginInfo;
                return tf.GetSeDentalCareContractByPatientID_V3(patientID, type);
            }
            catch (Exception e)
            {
                // Unlike the other fetch wrappers, this one returns an empty DataSet rather than
                // null on failure, so callers that index Tables will still get an exception.
                return new DataSet();
            }
        }

        /// <summary>
        /// Each empty or whitespace-only value stops the send with a Swedish message naming the
        /// missing setting. Only the first missing value is reported. A null argument throws a
        /// NullReferenceException from Trim instead of an OpusException.
        /// </summary>
        private bool VerifyData_V4(string orgNr, string userID, string clinicID, string dentistID)
        {
            string message = "Ett fel har inträffat som gör att ingen information kan skickas till Försäkringskassan!\n";
            if (orgNr.Trim() == "")
            {
                throw new OpusException(message + "(Organisationsnummer måste anges i företagets registerkort)", OpusExceptionType.Tanden);
            }
            if (userID.Trim() == "")
            {
                throw new OpusException(message + "(Opusanvändare saknar personnummer)", OpusExceptionType.Tanden);
            }
            if (clinicID.Trim() == "")
            {
                throw new OpusException(message + "(Klinik ID måste anges för aktiv klinik)", OpusExceptionType.Tanden);
            }
            if (dentistID.Trim() == "")
            {
                throw new OpusException(message + "(Personnummer för aktiv behandlare måste anges)", OpusExceptionType.Tanden);
            }
            return true;
        }

    }
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Convert a TandortenResponseError to an OpusException
        /// </summary>
        /// <param name="errorResponse">The TandvårdResponseError provided by Tandvården</param>
        /// <param name="createErrorMessage">Flag to indicate if error message should be created or only exception setup </param>
        /// <returns></returns>
        public OpusException GetOpusException_V4(SoapException errorResponse, bool createErrorMessage)
        {
            // Builds an OpusException of the web-service type from a SOAP fault and copies each
            // <error> element of the FK.TV.ErrorResponse detail into one row of its ErrorTable.
            // The createErrorMessage flag is not read here, so callers get the same result
            // whichever value they pass.
            OpusException opEx = new OpusException(errorResponse.Message, errorResponse);
            opEx.ExceptionType = OpusExceptionType.WebService;
            opEx.ExceptionSubType = OpusExceptionSubType.FKTVR2008;

            DataRow newRow = null;
            XmlNode node = null;

            // A SoapException built without a detail element gives an empty error table. If
            // several children are named FK.TV.ErrorResponse, the last one wins because the loop
            // does not stop at the first match.
            for (int i = 0; errorResponse.Detail != null && i < errorResponse.Detail.ChildNodes.Count; i++)
            {
                if (errorResponse.Detail.ChildNodes[i].Name == "FK.TV.ErrorResponse")
                {
                    node = errorResponse.Detail.ChildNodes[i];
                }
            }
            // When no FK.TV.ErrorResponse element exists, the exception is still returned with the
            // SOAP message, but its ErrorTable has no rows.
            if (node != null)
            {
                for (int i = 0; i < node.ChildNodes.Count; i++)
                {
                    if (node.ChildNodes[i].Name == "error")
                    {
                        // A row is added for every <error> element, even one with no error-code,
                        // error-text or error-details children. Those columns then keep the
                        // table's default values.
                        newRow = opEx.ErrorTable.NewRow();
                        for (int j = 0; j < node.ChildNodes[i].ChildNodes.Count; j++)
                        {
                            // FirstChild is the text node of the element. An empty element such as
                            // <error-code/> has no first child and is skipped, so the column is
                            // not set.
                            if (node.ChildNodes[i].ChildNodes[j].Name == "error-code" && node.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                newRow["ErrorCode"] = node.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                            if (node.ChildNodes[i].ChildNodes[j].Name == "error-text" && node.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                newRow["ErrorText"] = node.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                            if (node.ChildNodes[i].ChildNodes[j].Name == "error-details" && node.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                newRow["ErrorDetail"] = node.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                        }
                        opEx.ErrorTable.Rows.Add(newRow);
                    }
                }
            }

            return opEx;
        }

    }
}
