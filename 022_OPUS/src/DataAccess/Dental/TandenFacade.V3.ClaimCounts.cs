/*
 * Forwards count and claim-message lookups keyed by request or patient to a new TandenFetcher that
 * carries this facade's LoginInfo, and returns its result. Failures are rethrown to the caller
 * rather than turned into a default value.
 */
using System;
using System.Data;
using System.Security.Cryptography;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region CountInvoiceByRequestID - TandenFetcher V3

        /// <summary>
        /// Counts invoices for one request ID; the whole count is computed by the fetcher.
        /// </summary>
        public int CountInvoiceByRequestID_V3(Guid requestID)
        {
            var fetcher = new TandenFetcher();
            // The fetcher must receive LoginInfo before the call, because it is created fresh on
            // every call and shares no state with the facade.
            fetcher.LoginInfo = LoginInfo;
            try
            {
                return fetcher.CountInvoiceByRequestID_V3(requestID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region CountUnsubmittedDentalContractMsg - TandenFetcher V3
        public int CountUnsubmittedDentalContractMsg_V3(int patientID)
        {
            var fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            try
            {
                return fetcher.CountUnsubmittedDentalContractMsg_V3(patientID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetClaimMessageByRequestID - TandenFetcher V3
        /// <summary>
        /// includeTreatments is passed through unchanged and decides what the fetcher adds to the
        /// returned DataSet.
        /// </summary>
        public DataSet GetClaimMessageByRequestID_V3(Guid requestID, bool includeTreatments)
        {
            var fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            try
            {
                return fetcher.GetClaimMessageByRequestID_V3(requestID, includeTreatments);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetPreAssessmentResponseV2









        #endregion

        #region GetPaymentSpecificationByID - TandenFetcher V3

        #endregion
        #region ResetSeClaimMessageTreated_V3


        #endregion

        #region TandenStub


        #endregion

        #region GetErrorResponse_V3

        #endregion

    }
}
