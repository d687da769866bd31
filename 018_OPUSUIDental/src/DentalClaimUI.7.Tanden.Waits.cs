// Members of DentalClaimUI moved unchanged out of DentalClaimUI.7.Tanden.cs: they call FK Tanden members that still wait in 009/019 or names of another version (see the project file).
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.DataAccess.Dental.TandenV4;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {

        public DataSet TandenGetErrorResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetErrorResponse(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetSubscriptionDentalcareResponse(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetTestRoundTripResponse(businessID);
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetPreAssessmentClaimResponse(businessID);
        }

        public DataSet TandenGetSubmitClaimResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetSubmitClaimResponse(businessID);
        }

        public Guid TandenTestConnectivity_V3(string organizationNo)
        {
            // Connectivity is only tested when a License actor is selected, otherwise Guid.Empty
            // is returned.
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(OPUS.Data.Main.ActorType.License))
            {
                return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo);
            }
            return System.Guid.Empty;
        }

        public Guid TandenTestRoundTrip_V3(string organizationNo, string clinicID, string dentistID)
        {
            // A round trip needs an active business with a positive ActorID, otherwise Guid.Empty
            // is returned.
            if (OpusGlobal.Instance().ActiveBusiness.ActorID > 0)
            {
                return OpusGlobal.Instance().DentalWebService.TandenTestRoundTrip_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo, clinicID, dentistID);
            }
            return System.Guid.Empty;
        }

        /// <summary>
        /// Validate xml message in FK and if valid save it
        /// </summary>
        /// <param name="dsToValidate"></param>
        /// <returns></returns>
        public DataSet TandenValidateAndSaveClaimRequest_V3(string organizationNumber, DataSet dsToValidate, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            ValidateClaimResponse3Type validateResponse = TandenValidateClaimRequest_V3(organizationNumber, ref dsToValidate, claimMode);
            // Saving depends only on getting a response, not on its item statuses. A null response
            // returns the dataset unsaved, and the STB amount is always saved as zero here.
            if (validateResponse != null)
                return TandenSaveClaimRequest_V3(dsToValidate, validateResponse, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, 0.0m);
            return dsToValidate;
        }
    }
}
