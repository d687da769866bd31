// Försäkringskassan "Tanden" members moved unchanged out of DentalClaimUI.4.cs: they use the FK schema types of
// OPUS.DataAccess.Dental.TandenV2..V8 (ValidateClaimResponse*Type, TreatmentPerformedType, DentistRoleType, ErrorResponseType ...)
// and the Tanden pieces of 009 DentalWebService, which stand nowhere (not in the first commit).
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using System.Xml.Serialization;
using OPUS.DataAccess.Dental;
using OPUS.Global;
using OPUS.General;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {

        /// <summary>
        /// This method update the ClaimID for a specefic SeClaimMessage by SeClaimMessageID
        /// </summary>
        /// <param name="SeClaimMessageID">The SeClaimMessage to change.</param>
        /// <param name="newClaimID">The new ClaimID to set on the SeClaimMessage Row.</param>
        /// <returns></returns>
        public bool UpdateClaimIDBySeClaimMessageID_V7(int SeClaimMessageID, string newClaimID)
        {
            try
            {
                // As in version 6, any exception is shown and returned as false.
                return _opusGlb.DentalWebService.UpdateClaimIDBySeClaimMessageID_V7(SeClaimMessageID, newClaimID);
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
                return false;
            }
        }

        /// <summary>
        /// This method delete a specefic SeFKResponseMessage by SeFKResponseMessageID
        /// </summary>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns></returns>
        public bool DeletePaymentSpecificationByID_V7(int SeFKResponseMessageID)
        {
            return _opusGlb.DentalWebService.DeletePaymentSpecificationByID_V7(SeFKResponseMessageID);
        }

        internal void SetSubmittedStatisticalVisitAsDeleted_V6()
        {
            _opusGlb.DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V6();
        }

        internal DataSet GetStatisticalVisitsToSubmit_V6(int seStatisticalVisit_ID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisitsToSubmit_V6(seStatisticalVisit_ID);
        }

        public DataSet GetStatisticalVisits_V6(string clinicID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisits_V6(clinicID);
        }

        /// <summary>
        /// This method get a specefic SeFKResponseMessage by SeFKResponseMessageID
        /// </summary>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns></returns>
        public DataSet GetSeFKResponseMessageByID_V6(int SeFKResponseMessageID)
        {
            return _opusGlb.DentalWebService.GetSeFKResponseMessageByID_V6(SeFKResponseMessageID);
        }

    }
}
