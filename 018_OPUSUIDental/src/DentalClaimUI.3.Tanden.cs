// Försäkringskassan "Tanden" members moved unchanged out of DentalClaimUI.3.cs: they use the FK schema types of
// OPUS.DataAccess.Dental.TandenV2..V8 (ValidateClaimResponse*Type, TreatmentPerformedType, DentistRoleType, ErrorResponseType ...)
// and the Tanden pieces of 009 DentalWebService, which stand nowhere (not in the first commit).
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI;
using OPUS.UI.Main;
using OPUS.DataAccess.Dental.TandenV6;
using OPUS.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Data.Main;
using System.Collections.Generic;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {

        /// <summary>
        /// Mark submitted statistik as deleted
        /// </summary>
        internal void SetSubmittedStatisticalVisitAsDeleted_V5()
        {
            OpusGlobal.Instance().DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V5();
        }

        /// <summary>
        /// Get statistik to submit
        /// </summary>
        /// <returns></returns>
        internal System.Data.DataSet GetStatisticalVisitsToSubmit_V5(int seStatisticalVisit_ID)
        {
            return OpusGlobal.Instance().DentalWebService.GetStatisticalVisitsToSubmit_V5(seStatisticalVisit_ID);
        }

        /// <summary>
        /// Get statistik to validate
        /// </summary>
        /// <returns></returns>
        public System.Data.DataSet GetStatisticalVisits_V5(string clinicID)
        {
            return OpusGlobal.Instance().DentalWebService.GetStatisticalVisits_V5(clinicID);
        }

    }
}
