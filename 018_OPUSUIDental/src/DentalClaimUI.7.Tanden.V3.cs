// Members of UISeTVR2008 moved unchanged out of DentalClaimUI.7.Tanden.Waits.cs (s7): the V3 save and validate calls. They name
// ValidateClaimResponse3Type, which stands in both 022 TandenV3 and TandenV4; the 009 DentalWebService members they call take
// TandenV3's, so this piece imports TandenV3 only.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV3;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
        public DataSet TandenSaveClaimRequest_V3(DataSet dsToValidate, ValidateClaimResponse3Type claimResponseType)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V3(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Saves response from tanden. Saves ClaimMessageResponseTyoe and copies sent data based on SeClaimMessage_ID
        /// </summary>
        /// <param name="dsToValidate"></param>
        /// <param name="claimResponseType"></param>
        /// <returns></returns>
        public DataSet TandenSaveClaimRequest_V3(DataSet dsToValidate, ValidateClaimResponse3Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0.0M)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V3(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        /// <summary>
        /// Validates claim met med machine 2 machine
        /// </summary>
        /// <param name="organizationNumber"></param>
        /// <param name="dsToValidate"></param>
        /// <returns></returns>
        public ValidateClaimResponse3Type TandenValidateClaimRequest_V3(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(OPUS.Data.Main.ActorType.Patient))
            {
                PatientHandler ph = null;
                int patientActorID = 0;
                // The patient is read from the claim only when there is exactly one claim row,
                // otherwise patientActorID stays 0. The cast needs a non-null int in
                // PatientActor_ID.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = ((int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"]);

                // The handler of the active customer is reused when it is the same patient,
                // otherwise the patient is loaded separately.
                if (patientActorID == OpusGlobal.Instance().ActiveCustomer.ActorID)
                {
                    ph = (PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;
                }
                else
                {
                    ph = new PatientHandler(patientActorID, false);
                }

                return OpusGlobal.Instance().DentalWebService.TandenValidateClaimRequest_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, ref dsToValidate, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo, claimMode);
            }
            return null;
        }
    }
}
