// The helpers that the unversioned first-generation FK calls (TandenFacade.FirstGeneration.*.cs over the first schema,
// TandenV1) call without a version suffix. Each does what its _V2 twin does (TandenFacade.V2.Lookups.cs, TandenFacade.V2.ErrorsAndResets.cs,
// TandenFacade.V2.PreAssessmentAndPaymentResponses.cs): the checks, error readings and stored-answer readings are the same,
// so they hand on to it; those that take or give a first-schema type repeat the twin over that type.
using System;
using System.Collections.Generic;
using System.Data;
using System.Web.Services.Protocols;
using OPUS.General;
using OPUS.DataAccess.Dental.TandenV1;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade
    {
        /// <summary>
        /// Passes the check to VerifyData_V2 and returns its result unchanged. In
        /// TandenCheckPatient_V2, a false result returns an empty typed set before the service is
        /// contacted.
        /// </summary>
        private bool VerifyData(string orgNr, string userID, string clinicID, string dentistID)
        {
            return VerifyData_V2(orgNr, userID, clinicID, dentistID);
        }

        /// <summary>
        /// TandenCheckPatient_V2 compares this code with 221 to decide whether to swap a fault for
        /// an empty patient response instead of throwing.
        /// </summary>
        private int GetFirstErrorMessageCode(SoapException errorResponse)
        {
            return GetFirstErrorMessageCode_V2(errorResponse);
        }

        /// <summary>
        /// The SoapException overload hands on to the _V2 twin. The ErrorResponseType overload
        /// below repeats that twin over the first-schema error type.
        /// </summary>
        public OpusException GetOpusException(SoapException errorResponse, bool createErrorMessage)
        {
            return GetOpusException_V2(errorResponse, createErrorMessage);
        }

        /// <summary>
        /// Builds one ErrorTable row per error entry. With two errors "A" and "B" and
        /// createErrorMessage true, the message is "A\nB\n" and the table gets two rows. With
        /// createErrorMessage false, the message is empty but the rows are still added.
        /// </summary>
        public OpusException GetOpusException(ErrorResponseType errorResponse, bool createErrorMessage)
        {
            OpusException ex = new OpusException("");
            DataRow row = null;
            string message = "";
            // When the error array is null, the result is the placeholder exception, with an empty
            // message and no rows.
            if (errorResponse.error != null)
            {
                if (createErrorMessage)
                {
                    for (int i = 0; i < errorResponse.error.Length; i++)
                        message += errorResponse.error[i].errortext + "\n";
                }
                // The exception is created before the rows are added, so the rows belong to the
                // instance that is returned.
                ex = new OpusException(message);
                for (int i = 0; i < errorResponse.error.Length; i++)
                {
                    row = ex.ErrorTable.NewRow();
                    row["ErrorCode"] = errorResponse.error[i].errorcode;
                    row["Errortext"] = errorResponse.error[i].errortext;
                    row["ErrorDetail"] = errorResponse.error[i].errordetails;
                    ex.ErrorTable.Rows.Add(row);
                }
            }
            return ex;
        }

        // the claim's identity choice (ItemChoiceType1) from the check's (ItemChoiceType), as GetPatientIdentity_V2 maps them
        private string GetPatientIdentity(int patientActorID, ref ItemChoiceType1 identityType1, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // This is only a starting value passed by ref. The inner call's result decides the
            // mapping below.
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string result = GetPatientIdentity(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            // Any kind other than foreignidentitynumber is mapped to socialsecuritynumber.
            identityType1 = identityType == ItemChoiceType.foreignidentitynumber ? ItemChoiceType1.foreignidentitynumber : ItemChoiceType1.socialsecuritynumber;
            return result;
        }

        /// <summary>
        /// Builds a placeholder answer: not eligible, no ATB or subscription, amount "0", and every
        /// high-cost date set to 1 January 1901.
        /// </summary>
        public virtual CheckPatientResponseType GetEmptyPatientResponseType(DateTime birthDate, string orgNo)
        {
            HighCostDetailsType highCost = new HighCostDetailsType();
            CheckPatientResponseType patientResponse = new CheckPatientResponseType();
            highCost.amount = "0";
            highCost.lasttreatmentdate = new DateTime(1901, 1, 1);
            highCost.startdate = new DateTime(1901, 1, 1);
            highCost.enddate = new DateTime(1901, 1, 1);

            patientResponse.atb = null;
            patientResponse.birthdate = DateTime.MinValue;
            patientResponse.eligble = false;
            patientResponse.highcostdetails = highCost;
            patientResponse.organizationnumber = orgNo;
            // TandenCheckPatient_V2 compares requestid with this same Guid.Empty string and sets
            // FKRegistered to false on a match.
            patientResponse.requestid = Guid.Empty.ToString();
            patientResponse.subscription = null;
            return patientResponse;
        }

        // CheckPatient passes the contract id, then the care provider (the clinic's organization number when FK shows none)
        public DataSet UpdateDentalCareContractInfo(int patientID, string contractID, string careProviderID, decimal price, DateTime startDate, DateTime endDate, List<string> diagnosis)
        {
            // careProviderID fills both the second and fourth arguments of the _V2 call, with
            // contractID between them.
            return UpdateDentalCareContractInfo_V2(patientID, careProviderID, contractID, careProviderID, price, startDate, endDate, diagnosis);
        }

        public virtual DataSet CheckTVRRecord(int seClaimMessageID)
        {
            try
            {
                // The fetcher gets this facade's LoginInfo, so it works against the same
                // connection settings.
                var tw = new TandenFetcher { LoginInfo = LoginInfo };

                return tw.CheckTVRRecord(seClaimMessageID);
            }
            catch (Exception)
            {
                // Any exception becomes null, so callers must test for null instead of catching.
                return null;
            }
        }

        /// <summary>
        /// This reader and those after it return the _V2 result as is, null or otherwise.
        /// </summary>
        public virtual DataSet GetErrorResponse(int businessID)
        {
            return GetErrorResponse_V2(businessID);
        }

        public virtual DataSet GetPreAssessmentClaimResponse(int businessID)
        {
            return GetPreAssessmentClaimResponse_V2(businessID);
        }

        // the stored-answer readers that 019's unversioned Dental members call
        public DataSet GetPaymentSpecificationByID(Guid requestID, int SeFKResponseMessageID)
        {
            return GetPaymentSpecificationByID_V2(requestID, SeFKResponseMessageID);
        }

        public virtual DataSet GetPaymentSpecificationResponse(int businessID)
        {
            return GetPaymentSpecificationResponse_V2(businessID);
        }

        public virtual DataSet GetSubscriptionDentalCareNotificationResponse(int businessID)
        {
            return GetSubscriptionDentalCareNotificationResponse_V2(businessID);
        }

        /// <summary>
        /// Hands seFKResponseID and faktID to the _V2 twin in the same order, and returns its
        /// success flag.
        /// </summary>
        public bool ResetSeClaimMessageTreated(int seFKResponseID, int faktID)
        {
            return ResetSeClaimMessageTreated_V2(seFKResponseID, faktID);
        }
    }
}
